using RalroMex;
using EvroRio;
using System;
using Conversion = Microsoft.VisualBasic.Conversion;

namespace DalnoLor
{
    /// <summary>
    /// Keeps all element tables as instance state, so one instance computes one date at a time;
    /// each CalcPlanetPositions call rewrites the tables it later reads.
    /// </summary>
    public class PlanetsCalc
    {
        /// <summary>
        /// Raw coefficient table with one row per body (row p-1 for planet index p) and 23 columns:
        /// columns 0–3 give the mean longitude terms, columns 4–19 form four groups of four cubic
        /// coefficients, and columns 20, 21 and 22 are single values copied straight into the
        /// at-date table.
        /// </summary>
        readonly double[,] planetOrbitalElements = new double[8, 23];
        /// <summary>
        /// Indexed from 1: row p is planet index p (1–8) and columns 1–9 hold mean longitude and
        /// daily motion (degrees and degrees per day), then the perihelion longitude, eccentricity,
        /// inclination and node longitude as CalcOrbitalElements uses them, then the axis length in
        /// the conic formula, the size factor and the base magnitude.
        /// </summary>
        readonly double[,] planetOrbitalElementsAtDate = new double[11, 11];
        /// <summary>
        /// Mean anomaly in radians per planet index 1–8; CalcOrbitalElements refills every entry on
        /// each pass because the Mercury, Venus and Mars series read other bodies' entries, not
        /// only the one being computed.
        /// </summary>
        readonly double[] planetMeanAnomalies = new double[9];
        const double tpi = 2.0 * Math.PI;
        readonly Calendar cal = new Calendar();
        readonly Calculatiions calc = new Calculatiions();
        readonly RiseSet rs = new RiseSet();

        /// <summary>
        /// The positions are geocentric, so pLatitudeDegs and pLongitudeDegs affect only the rise
        /// and set times; pTZ goes to both the time conversion and the rise/set call, and pDS only
        /// to the rise/set call.
        /// </summary>
        public void CalcPlanetPositions(DateTime pDate, 
                                        double pTZ, 
                                        int pDS, 
                                        double pLatitudeDegs, 
                                        double pLongitudeDegs)
        {
            // These locals only ferry CalcPlanetData's outputs from the call to the planetData
            // arrays; each body's call overwrites them.
            string Helon, Helat, Gelon, Gelat;
            double r;
            Helon = ""; Helat = ""; r = 0d; Gelon = ""; Gelat = "";
            double delt, ra, delta, Mag, pctillum, elong, Sx;
            ra = 0; delta =0; Mag=0; pctillum=0; elong=0; Sx=0;
            delt = 0;

            double UT = 0;
            int weekday = 0;
            int month = 0;
            double day = 0;
            int year = 0;

            // Runs before the loop below stores into planetData's arrays at indices 1–8.
            RalroMex.ChartObjectsDataSets.planetData.Initialize();

            //Convert LMT to UT
            calc.LocalTimeToUT(pDate, "00:00", pTZ, ref UT, ref weekday, ref month, ref day, ref year);

            double julianDtCenturies;
            
            // Divides JulianIAUDate's result for the converted day, month and year by 36525, the
            // number of days in a Julian century; every polynomial in this class takes its time in
            // this unit, and negative values for earlier dates are handled by the floor-based
            // reductions below.
            julianDtCenturies = (cal.JulianIAUDate(day, month, year)) / 36525.0;

            // load planet orbital elements
            LoadPlanetsOrbitalElements(planetOrbitalElements);

            //Compute orbital elements of planets at date
            for (int p = 1; p <= 8; p++)
            {
                // k1 walks along row p-1 of the raw table one column per read, so the reads must
                // stay in this order: columns 0–3 here, 4–19 in the inner loop and 20–22 at the
                // end.
                int k1;
                double m, n, l, a, T;
                k1 = 0;
                m = planetOrbitalElements[p-1,k1];
                k1 = k1 + 1;
                n = planetOrbitalElements[p-1,k1];
                k1 = k1 + 1;
                l = planetOrbitalElements[p-1,k1];
                k1 = k1 + 1;
                a = planetOrbitalElements[p-1,k1];
                k1 = k1 + 1;
                // T counts whole revolutions (n per century times centuries); only its fractional
                // part times 360 is added, so whole turns never inflate the value before the l·T²
                // and a·T³ terms follow. Example: n = 415.2057519 and T = 0.1 give T =
                // 41.52057519, adding 360 × 0.52057519 ≈ 187.41 degrees to m.
                T = (n * julianDtCenturies);
                planetOrbitalElementsAtDate[p,1] = m + (360 * (T - Conversion.Int(T))) + ((a * julianDtCenturies + l) * julianDtCenturies * julianDtCenturies);

                // Brings the mean longitude into range by whole turns: values above 360 drop and
                // negatives rise, so the result lies in [0, 360], with exactly 360 left as it is.
                while (planetOrbitalElementsAtDate[p, 1] > 360.0)
                {
                    planetOrbitalElementsAtDate[p, 1] -= 360.0;
                }

                while (planetOrbitalElementsAtDate[p, 1] < 0.0)
                {
                    planetOrbitalElementsAtDate[p, 1] += 360.0;
                }
                // Daily motion in degrees per day: 0.009856263 is 360/36525, turning n revolutions
                // per century into degrees per day, and (l + a)/36525 adds the higher-order
                // coefficients spread over a century's days. Example: n = 415.2057519 gives about
                // 4.0924 degrees per day.
                planetOrbitalElementsAtDate[p,2] = n * 0.009856263 + (l + a) / 36525;
                // Columns 3–6 each come from four consecutive raw coefficients as m + n·T + l·T² +
                // a·T³ in nested form; unlike column 1 they are not reduced to 0–360.
                for (int i1 = 3; i1 <= 6; i1++)
                {
                    m = planetOrbitalElements[p - 1, k1];
                    k1 = k1 + 1;
                    n = planetOrbitalElements[p - 1, k1];
                    k1 = k1 + 1;
                    l = planetOrbitalElements[p - 1, k1];
                    k1 = k1 + 1;
                    a = planetOrbitalElements[p - 1, k1];
                    k1 = k1 + 1;
                    planetOrbitalElementsAtDate[p,i1] = m + (n + (l + a * julianDtCenturies) * julianDtCenturies) * julianDtCenturies;
                }
                // Columns 7–9 copy raw columns 20–22 unchanged, since these values have no time
                // terms.
                planetOrbitalElementsAtDate[p,7] = planetOrbitalElements[p - 1, k1];
                k1 = k1 + 1;
                planetOrbitalElementsAtDate[p,8] = planetOrbitalElements[p - 1, k1];
                k1 = k1 + 1;
                planetOrbitalElementsAtDate[p,9] = planetOrbitalElements[p - 1, k1];
            }

            // Bodies are handled in index order 1–8 and each result is stored at the same index in
            // planetData before the rise/set step, which reads RA and Dec back from those arrays.
            for (int i = 1; i <= 8; i++)
            {
                // ra comes back in hours, delta and elong in degrees, delt as the second-pass
                // Earth distance, pctillum as a percentage and Sx as the size factor divided by
                // the Earth distance.
                CalcPlanetData(i, julianDtCenturies, ref Helon, ref Helat, ref r, ref Gelon, ref Gelat, ref delt, ref ra, ref delta, ref Sx, ref elong, ref pctillum, ref Mag);
                RalroMex.ChartObjectsDataSets.planetData.RA[i] = ra;
                RalroMex.ChartObjectsDataSets.planetData.Dec[i] = delta;
                RalroMex.ChartObjectsDataSets.planetData.DistAU[i] = delt;
                RalroMex.ChartObjectsDataSets.planetData.Mag[i] = Mag;
                RalroMex.ChartObjectsDataSets.planetData.Phase[i] = pctillum;
                RalroMex.ChartObjectsDataSets.planetData.Size[i] = Sx;
                RalroMex.ChartObjectsDataSets.planetData.Elong[i] = elong;

                // Uses the RA and Dec just stored with the observer's position, the
                // daylight-saving and zone values and the original pDate; RiseLCT and SetLCT are
                // copied out right after, before the next body's call replaces them.
                rs.CalcObjectRiseSetTimes(pLongitudeDegs,
                                          pLatitudeDegs,
                                          pDS,
                                          pTZ,
                                          pDate,
                                          RalroMex.ChartObjectsDataSets.planetData.RA[i],
                                          RalroMex.ChartObjectsDataSets.planetData.Dec[i],
                                          0.56666d);
                RalroMex.ChartObjectsDataSets.planetData.RiseLocalTime[i] = rs.RiseLCT;
                RalroMex.ChartObjectsDataSets.planetData.SetLocalTime[i] = rs.SetLCT;
            }
        }

        /// <summary>
        /// Turns one body's orbit results into output values: heliocentric and geocentric angles as
        /// degree-minute-second strings, distances, RA and Dec after the longitude corrections,
        /// elongation, size, phase and magnitude. pPlanetIndex selects both the at-date row and the
        /// magnitude formula, so it must be 1–8 and planetOrbitalElementsAtDate must already be
        /// filled.
        /// </summary>
        void CalcPlanetData(int pPlanetIndex, 
                                    double pJulianDtCenturies, 
                                    ref string pHelioLongitude, 
                                    ref string pHelioLatitude, 
                                    ref double RadiusVector, 
                                    ref string pGeoLongitude, 
                                    ref string pGeoLatitude, 
                                    ref double pDistEarth, 
                                    ref double pRA, 
                                    ref double pDec, ref double pAngularSize, 
                                    ref double pElongation, 
                                    ref double pPhasePcnt, 
                                    ref double pMag)
        {
            double rho = 0, rp = 0, pd0 = 0, l0 = 0, psi0 = 0, rp0 = 0;
            double lambda = 0, beta = 0, rpd = 0, rsed = 0, rloeq = 0;
            double lt, phang, phfac, elong;
            double L, B;
            double RA = 0, Dec = 0, rloe = 0;
            double psid = 0, eps = 0;
            double xs = 0;
            int xm = 0;
            int xd = 0;
            double cosl, sinl;

            // The mapping is positional: rho receives Rho0 and rp receives Rho, so both end as the
            // second-pass Earth distance; pd0 is the first-pass heliocentric longitude, l0 the
            // Sun's geocentric longitude plus π, psi0 the heliocentric latitude, rp0 the
            // heliocentric radius, lambda and beta the geocentric longitude and latitude in
            // radians, rpd the second-pass heliocentric longitude and rsed the Earth–Sun distance.
            CalcOrbitalElements(pPlanetIndex, 
                                pJulianDtCenturies,
                                ref rho, 
                                ref rp, 
                                ref pd0, 
                                ref l0, 
                                ref psi0, 
                                ref rp0, 
                                ref lambda, 
                                ref beta, 
                                ref rpd, 
                                ref rsed, 
                                ref rloeq);


            // Each angle is split by DecimalToHMS into whole degrees, minutes and seconds, the
            // seconds are rounded, and Range0to59 carries a rounded 60 upward; Conversion.Str
            // gives non-negative numbers a leading space, so each part of the string starts with a
            // space.
            L = pd0;
            calc.DecimalToHMS(calc.RadsToDegrees(L), ref xd, ref xm, ref xs);
            xs = Math.Round(xs);
            Range0to59(ref xs, ref xm, ref xd);
            pHelioLongitude = Conversion.Str(xd) + "°" + Conversion.Str(xm) + "'" + Conversion.Str(xs) + "\"";
            
            calc.DecimalToHMS(calc.RadsToDegrees(psi0), ref xd, ref xm, ref xs);
            xs = Math.Round(xs);
            Range0to59(ref xs, ref xm, ref xd);
            // This latitude string has a space before the minute mark that the other three strings
            // do not.
            pHelioLatitude = Conversion.Str(xd) + "°" + Conversion.Str(xm) + " '" + Conversion.Str(xs) + "\"";

            // The radius comes from the second, light-time pass, like the Earth distance below.
            RadiusVector = rp0;

            calc.DecimalToHMS(calc.RadsToDegrees(lambda), ref xd, ref xm, ref xs);
            xs = Math.Round(xs);
            Range0to59(ref xs, ref xm, ref xd);
            pGeoLongitude = Conversion.Str(xd) + "°" + Conversion.Str(xm) + "'" + Conversion.Str(xs) + "\"";

            calc.DecimalToHMS(calc.RadsToDegrees(beta), ref xd, ref xm, ref xs);
            xs = Math.Round(xs);
            Range0to59(ref xs, ref xm, ref xd);
            pGeoLatitude = Conversion.Str(xd) + "°" + Conversion.Str(xm) + "'" + Conversion.Str(xs) + "\"";

            pDistEarth = rho;
            // Nutat's first output lands in eps and is added to lambda after conversion to
            // radians; its second output goes to psid. GeoLongLatToRADec makes its own call with
            // the local names the other way round, and there the second output shifts the
            // obliquity.
            Nutat(pJulianDtCenturies, ref eps, ref psid);

            lambda += calc.DegreesToRads(eps);

            // Rpe equals l0 + π − lambda; since l0 is the Sun's longitude plus π, this is the
            // Sun's longitude minus lambda plus a whole turn, which leaves its sine and cosine
            // unchanged. The fixed coefficient then moves lambda by a term in cos(Rpe)/cos(beta)
            // and beta by a term in sin(Rpe)·sin(beta).
            double Rpe = l0 + Math.PI - lambda;
            cosl = Math.Cos(Rpe);
            sinl = Math.Sin(Rpe);

            lambda -= (9.9387E-05 * cosl) / Math.Cos(beta);
            beta -= (9.9387E-05 * sinl * Math.Sin(beta));

            L = lambda;
            B = beta;

            // rloe comes back as cos(B), replaced by 1e-20 when smaller in size, and is reused
            // below for the elongation.
            GeoLongLatToRADec(pJulianDtCenturies,L, B, ref RA, ref Dec, ref rloe);

            // RA is in radians; dividing by 15 before the degree conversion yields hours, so π
            // radians gives 180/15 = 12. pRA receives this unrounded value.
            calc.DecimalToHMS(calc.RadsToDegrees(RA / 15), ref xd, ref xm, ref xs);
            xs = Math.Round(xs);
            Range0to59(ref xs, ref xm, ref xd);
            pRA = calc.RadsToDegrees(RA / 15);


            calc.DecimalToHMS(calc.RadsToDegrees(Dec), ref xd, ref xm, ref xs);
            xs = Math.Round(xs);
            Range0to59(ref xs, ref xm, ref xd);
            // Declination is returned in degrees, unrounded.
            pDec = calc.RadsToDegrees(Dec);

            // Since l0 is the Sun's longitude plus π, −cos(lambda − l0) equals cos(lambda − Sun's
            // longitude); multiplied by rloe = cos(beta) this gives the cosine of the angle
            // between the body and the Sun, so elong lies in 0–180 degrees. Example: beta = 0 and
            // lambda 90 degrees from the Sun gives acos(0) = 90.
            elong = Math.Acos(-1 * rloe * Math.Cos(lambda - l0));
            elong = calc.RadsToDegrees(elong);
            pElongation = elong;

            // rp holds the Earth distance here, so the column-8 size factor scales inversely with
            // distance: halving the distance doubles pAngularSize.
            pAngularSize = planetOrbitalElementsAtDate[pPlanetIndex, 8] / rp;

            // Illuminated fraction from the angle between the geocentric longitude and the
            // heliocentric longitude rpd: equal longitudes give 1, or 100 percent, and opposite
            // ones give 0.
            phang = 0.5 * (1 + Math.Cos(lambda - rpd));

            // Law of cosines on the Sun–body–Earth triangle with sides rp0, rho and rsed gives the
            // angle at the body, in degrees for the magnitude terms. Example: rp0 = 1.5, rho = 1
            // and rsed = 1 give acos((2.25 + 1 − 1)/3) = acos(0.75) ≈ 41.4 degrees.
            phfac = Math.Acos((Math.Pow(rp0, 2) + Math.Pow(rho, 2) - Math.Pow(rsed, 2)) / (2 * rp0 * rho));
            phfac = calc.RadsToDegrees(phfac);
            pPhasePcnt = phang * 100;
            // Every case except Saturn adds 5·log10(rp0·rho) and a phase term lt to the base
            // magnitude in column 9; an index outside 1–8 leaves pMag as passed in. Example for
            // index 3: base −1.52, rp0·rho = 0.75 and phfac = 40 give −1.52 − 0.625 + 0.64 ≈
            // −1.50.
            switch (pPlanetIndex)
            {
                case 1:         //Mercury
                    // Mercury and Venus use a cubic in phfac/100; for Mercury phfac = 50 gives
                    // 3.8·0.5 − 2.73·0.25 + 2·0.125 = 1.4675 magnitudes added.
                    lt = 3.8 * (phfac / 100) - 2.73 * Math.Pow(phfac / 100, 2) + 2 * Math.Pow(phfac / 100, 3);
                    pMag = planetOrbitalElementsAtDate[pPlanetIndex, 9] + 5 * Math.Log10(rp0 * rho) + lt;
                    break;
                case 2:         //Venus
                    lt = 0.09 * (phfac / 100) + 2.39 * Math.Pow(phfac / 100, 2) - 0.65 * Math.Pow(phfac / 100, 3);
                    pMag = planetOrbitalElementsAtDate[pPlanetIndex, 9] + 5 * Math.Log10(rp0 * rho) + lt;
                    break;
                case 3:         //Mars
                    lt = 0.016 * phfac;
                    pMag = planetOrbitalElementsAtDate[pPlanetIndex, 9] + 5 * Math.Log10(rp0 * rho) + lt;
                    break;
                case 4:         //Jupiter
                    lt = 0.005 * phfac;
                    pMag = planetOrbitalElementsAtDate[pPlanetIndex, 9] + 5 * Math.Log10(rp0 * rho) + lt;
                    break;
                case 5:         //Saturn
                    // Saturn ignores column 9 and phfac: dividing the natural log by 2.30259,
                    // which is ln 10, makes it a base-10 logarithm, and the phase enters through
                    // phang under the square root, so a smaller illuminated fraction gives a
                    // larger, fainter magnitude.
                    pMag = 5 * Math.Log(rho * rp0 / 0.0001740 / Math.Sqrt(phang)) / 2.30259 - 27.4;
                    pMag = pMag - 1; // This is rough adjustment for ring contributions
                    break;
                case 6:         //Uranus
                    lt = 0.001 * phfac;
                    pMag = planetOrbitalElementsAtDate[pPlanetIndex, 9] + 5 * Math.Log10(rp0 * rho) + lt;
                    break;
                case 7:         //Neptune
                    lt = 0;
                    pMag = planetOrbitalElementsAtDate[pPlanetIndex, 9] + 5 * Math.Log10(rp0 * rho) + lt;
                    break;
                case 8:         //Pluto
                    lt = 0;
                    pMag = planetOrbitalElementsAtDate[pPlanetIndex, 9] + 5 * Math.Log10(rp0 * rho) + lt;
                    break;
            }
        }

        /// <summary>
        /// Computes one body's heliocentric position and its geocentric longitude and latitude,
        /// running the position twice: first for the date itself, then with every mean anomaly set
        /// back by a time offset built from the first-pass Earth distance. It reads
        /// planetOrbitalElementsAtDate for all bodies, rewrites planetMeanAnomalies, and returns
        /// all angles in radians.
        /// </summary>
        void CalcOrbitalElements(int pPlanetIndex, 
                                    double pJulianDtCenturies, 
                                    ref double Rho0, 
                                    ref double Rho, 
                                    ref double Pd0, 
                                    ref double Lg, 
                                    ref double psi0, 
                                    ref double rp0, 
                                    ref double Lam, 
                                    ref double Bet, 
                                    ref double Lpd, 
                                    ref double SunEarthDistance, 
                                    ref double SunGeocentricLong)
        {
            double dl, dr, dml, Ds, DM, Da;
            double dhl;
            double mas, Ss, ma, oe, argLat;
            double ms = 0;
            double Sun_LAT;
            double rp, rhos;
            double Ea;
            double As;
            double Ms;
            double Cos_Ds, Sin_Ds;
            double K;
            double mp;
            double Cos_Ps;
            double projY;
            int Count;
            double T;

            Count = 0;
            T = 0;

            // Sun supplies the Earth–Sun distance, the Sun's geocentric longitude in radians and
            // the Sun's unreduced mean anomaly in radians, which the Venus and Mars series take as
            // mas.
            Sun(pJulianDtCenturies, ref SunEarthDistance, ref SunGeocentricLong, ref ms);
            mas = ms;
            oe = SunEarthDistance;
            Lg = SunGeocentricLong + Math.PI; // Longitude of Earth geocentric from Sun (true angle not increased)

            //Loop for calculating correction factor for light time and reiterating calculation of position
            // and distance using correction for finite speed of light.
            do
            {
                // Calc planet's mean anomaly
                for (int p = 1; p <= 8; p++)
                {
                    // Mean anomaly = mean longitude − perihelion longitude − T × daily motion, in
                    // degrees then radians; T is 0 on the first pass, so only the second pass is
                    // set back.
                    planetMeanAnomalies[p] = calc.DegreesToRads(planetOrbitalElementsAtDate[p, 1] - planetOrbitalElementsAtDate[p, 3] - T * planetOrbitalElementsAtDate[p, 2]);
                }

                // Perturbation outputs restart at zero each pass; a body with no case (index 8)
                // and any output a series does not write keep these zeros, such as Jupiter's dl,
                // dr and dhl.
                dl = 0d; dr = 0d; dml = 0d; Ds = 0d; DM = 0d; Da = 0d; dhl = 0d;
                // Cases follow the body numbering used throughout: 1 Mercury, 2 Venus, 3 Mars, and
                // 4–7 Jupiter to Neptune.
                switch (pPlanetIndex)
                {
                    case 1: // Mercury
                        CalcPerturbationsForMercury(ref dl, ref dr);
                        break;
                    case 2: // Venus
                        CalcPerturbationsForVenus(pJulianDtCenturies, mas, ref dl, ref dr, ref dml, ref DM);
                        break;
                    case 3: // Mars
                        CalcPerturbationsForMars(mas, ref dl, ref dr, ref dml, ref DM);
                        break;
                    case 4:
                    case 5:
                    case 6: // Jupiter to Neptune
                    case 7:
                        CalcPerturbationsForJupiterToNeptune(pPlanetIndex, pJulianDtCenturies,
                                                            ref dl, ref dr, ref dml, ref Ds, ref DM, ref Da, ref dhl);
                        break;
                }

                // Calculate eccentricity, plus perturbations
                K = planetOrbitalElementsAtDate[pPlanetIndex, 4] + Ds;

                // Calculate anomaly, plus perturbations
                ms = planetMeanAnomalies[pPlanetIndex] + DM;
                // Reduces to [0, 2π): Conversion.Int rounds toward negative infinity, so −1 radian
                // becomes 2π − 1 ≈ 5.283.
                ma = ms - tpi * Conversion.Int(ms / tpi);
                Ms = ma;

                // Threshold solves Ms − K·sin(Ms) = ma for the eccentric anomaly, starting from Ms
                // = ma.
                Threshold(ma, K, ref Ms);

                // True anomaly from the eccentric anomaly through tan(ν/2) =
                // √((1+K)/(1−K))·tan(E/2); Atan keeps ν/2 within (−π/2, π/2), so As lies in (−π,
                // π).
                Ss = Math.Sqrt((1.0 + K) / (1.0 - K)) * Math.Tan(Ms / 2.0);
                As = 2.0 * Math.Atan(Ss);

                // Heliocentric distance from the conic formula with the axis increased by Da; e.g.
                // axis 1.5236883, K = 0.0933 and As = 0 give 1.5236883 × (1 − 0.0933) ≈ 1.3815.
                rp = (planetOrbitalElementsAtDate[pPlanetIndex, 7] + Da) * (1.0 - K * K) / (1.0 + K * Math.Cos(As));

                // Argument of latitude in radians: true anomaly plus perihelion longitude minus
                // node longitude. The dml − DM term is zero for Venus and Mars, which set DM =
                // dml, and for Jupiter to Neptune equals their second correction series in radians
                // divided by the eccentricity.
                argLat = calc.RadsToDegrees(As) + planetOrbitalElementsAtDate[pPlanetIndex, 3] + calc.RadsToDegrees(dml - DM);
                argLat = calc.DegreesToRads(argLat);
                argLat -= calc.DegreesToRads(planetOrbitalElementsAtDate[pPlanetIndex, 6]);

                double Sin_Arg = Math.Sin(argLat);
                double Cos_Arg = Math.Cos(argLat);

                mp = calc.DegreesToRads(planetOrbitalElementsAtDate[pPlanetIndex, 5]);

                // Ea starts as the sine of the heliocentric latitude from the inclination and is
                // replaced two steps later by the sine of the latitude after dhl is added.
                Ea = Sin_Arg * Math.Sin(mp);

                // dr is added only after the conic radius, which already includes Da, has been
                // computed.
                rp += dr;
                // projY and Cos_Arg are the orbit direction projected onto the ecliptic, so their
                // ratio gives the longitude counted from the node.
                projY = Sin_Arg * Math.Cos(mp);

                Sun_LAT = Math.Asin(Ea) + dhl;
                Ea = Math.Sin(Sun_LAT);

                // Heliocentric longitude = node + atan(projY/Cos_Arg) + dl, with dl in degrees.
                // Atan covers only half a turn, so π is added when Cos_Arg is negative, then one
                // turn is removed if the sum exceeds 2π.
                Lpd = Math.Atan(projY / Cos_Arg) + calc.DegreesToRads(planetOrbitalElementsAtDate[pPlanetIndex, 6]) + calc.DegreesToRads(dl);

                if (Cos_Arg < 0)
                {
                    Lpd += Math.PI;
                }

                if (Lpd > tpi)
                {
                    Lpd -= tpi;
                }

                // rhos is the radius projected onto the ecliptic; Ds is reused from here on as the
                // body's heliocentric longitude minus the Earth's.
                Cos_Ps = Math.Cos(Sun_LAT);
                rhos = rp * Cos_Ps;
                Ds = Lpd - Lg;

                Count += 1;
                // Law of cosines with the Earth at zero latitude: Rho² = oe² + rp² −
                // 2·oe·rp·cos(lat)·cos(Ds). Example: oe = 1, rp = 1.5, lat = 0 and Ds = 0 give Rho
                // = 0.5.
                Rho = (oe * oe) + (rp * rp);
                Rho = Rho - (2.0 * oe * rp * Cos_Ps * Math.Cos(Ds));
                Rho = Math.Sqrt(Rho);
                // T is the set-back offset for the second pass; it is in days because it
                // multiplies the daily motion in degrees per day.
                T = Rho * 0.0057755180;
                // Pd0 keeps the first-pass longitude, while psi0, Rho0 and rp0 are overwritten and
                // end with second-pass values; the loop always runs exactly twice.
                if (Count == 1)
                {
                    Pd0 = Lpd;
                }
                psi0 = Sun_LAT;
                Rho0 = Rho;
                rp0 = rp;
            } while (Count < 2);


            // Sin_Ds, Cos_Ds, rhos, Lpd and Ea used from here on all come from the second pass.
            Sin_Ds = Math.Sin(Ds);
            Cos_Ds = Math.Cos(Ds);

            // Indices 1 and 2 measure the angle from the direction Lg + π, the others from the
            // body's own heliocentric longitude; the denominator stays positive while the inner
            // bodies' projected radius is below oe and the outer ones' above it, so plain Atan
            // needs no quadrant step.
            if (pPlanetIndex < 3)
            {
                Lam = Math.Atan(-1 * rhos * Sin_Ds / (oe - (rhos * Cos_Ds))) + Lg + Math.PI;
            }
            else
            {
                Lam = Math.Atan(oe * Sin_Ds / (rhos - oe * Cos_Ds)) + Lpd;
            }

            // Wraps the geocentric longitude into [0, 2π].
            while (Lam < 0)
            {
                Lam += tpi;
            }

            while (Lam > tpi)
            {
                Lam -= tpi;
            }

            // Geocentric latitude: rhos·Ea/Cos_Ps equals rp·sin(lat), which is scaled by sin(Lam −
            // Lpd)/(oe·sin Ds).
            Bet = Math.Atan((rhos * Ea * Math.Sin(Lam - Lpd)) / (Cos_Ps * oe * Sin_Ds));
        }

        /// <summary>
        /// Newton iteration for pEa − pS·sin(pEa) = pM: each step subtracts the residual divided by
        /// the derivative 1 − pS·cos(pEa), repeating until the residual is below 1e-10. Example: pM
        /// = 1, pS = 0.1 and start 1 give about 1.0890 after one step and 1.0886 after the next.
        /// </summary>
        void Threshold(double pM, double pS, ref double pEa)
        {
            bool Thresh; double Fq;
            do
            {
                Thresh = false;
                Fq = (pEa - pS * Math.Sin(pEa)) - pM;
                if (Math.Abs(Fq) >= 0.0000000001)
                {
                    Fq = Fq / (1 - pS * Math.Cos(pEa));
                    pEa -= Fq;
                }
                else
                {
                    Thresh = true;
                }
            } while (!Thresh);
        }

        /// <summary>
        /// Builds the shared angles for Jupiter to Neptune: J1 = T/5 + 0.1 is a scaled time, J2–J4
        /// are linear angles in radians reduced to [0, 2π) with the floor-based Int, and J5 and J6
        /// are integer combinations of them left unreduced. Example: T = 0 gives J1 = 0.1 and J2 =
        /// 4.14473.
        /// </summary>
        void CalcPerturbationsForJupiterToNeptune(int pPlanetIndex, 
                                    double pJulianDtCenturies,
                                    ref double dl, ref double dr, ref double dml, 
                                    ref double Ds, ref double DM, ref double DA, ref double dhl)
        {
            double J1, J2, J3, J4, J5, J6;

            J1 = pJulianDtCenturies / 5.0 + 0.1;
            J2 = 4.14473 + 52.9691 * pJulianDtCenturies;
            J2 = J2 - (Conversion.Int((J2 / tpi))) * tpi;
            J3 = 4.641118d + 21.32991d * pJulianDtCenturies;
            J3 = J3 - (Conversion.Int((J3 / tpi))) * tpi;
            J4 = 4.250177d + 7.478172d * pJulianDtCenturies;
            J4 = J4 - (Conversion.Int((J4 / tpi))) * tpi;
            J5 = 5.0 * J3 - 2.0 * J2;
            J6 = 2.0 * J2 - 6.0 * J3 + 3.0 * J4;

            // Indices 4 and 5 go to the Jupiter/Saturn series, which never write dl or dr; 6 and 7
            // go to the Uranus/Neptune series, which also needs the century time for its own angle
            // P.
            if (pPlanetIndex == 4 || pPlanetIndex == 5)
            {
                CalcPerturbationsForJupiterSaturn(pPlanetIndex, J1, J2, J3, J4, 
                                                    J5, J6, ref dml, ref Ds, ref DM, ref DA, ref dhl);
            }
            else if (pPlanetIndex == 6 || pPlanetIndex == 7)
            {
                CalcPerturbationsForUranusNeptune(pPlanetIndex, pJulianDtCenturies,
                                                    J1, J2, J3, J4, J6, ref dl, ref dr, ref dml,
                                                    ref Ds, ref DM, ref DA, ref dhl);
            }

        }

        /// <summary>
        /// Jupiter (4) and Saturn (5) series built from sines and cosines of J3, J5, J6 and O = J3
        /// − J2. dml is summed in degrees then converted to radians, Ds is scaled by 1e-7 and added
        /// to the eccentricity, DA is scaled by 1e-6 and added to the axis, and DM subtracts the K
        /// series in radians divided by the date's eccentricity.
        /// </summary>
        void CalcPerturbationsForJupiterSaturn(int pPlanetIndex, 
                                    double J1, double J2, double J3, double J4, double J5, double J6,
                                    ref double dml, ref double Ds,  
                                    ref double DM, ref double DA, ref double dhl)
        {
            double Sin_J3, Cos_J3, Sin2_J3, Cos2_J3;
            double Sin_J5, Cos_J5, Sin2_J5;
            double Sin_J6;
            double O, Sin_O, Cos_O, Sin2_O, Cos2_O, Sin3_O, Cos3_O, Sin4_O, Cos4_O, Cos5_O;
            double Sin3_J3, Cos3_J3, Sin4_J3, Cos4_J3;
            double Cos2_J5;
            double Sin5_O;
            double K;
            double I;
            double Sin2_I, Cos2_I, Sin3_I, Cos3_I;

            O = J3 - J2;

            Sin_J3 = Math.Sin(J3);
            Cos_J3 = Math.Cos(J3);
            Sin2_J3 = Math.Sin(2 * J3);
            Cos2_J3 = Math.Cos(2 * J3);

            Sin_J5 = Math.Sin(J5);
            Cos_J5 = Math.Cos(J5);

            Sin2_J5 = Math.Sin(2 * J5);

            Sin_J6 = Math.Sin(J6);

            Sin_O = Math.Sin(O);
            Cos_O = Math.Cos(O);
            Sin2_O = Math.Sin(2 * O);
            Cos2_O = Math.Cos(2 * O);
            Sin3_O = Math.Sin(3 * O);
            Cos3_O = Math.Cos(3 * O);
            Sin4_O = Math.Sin(4 * O);
            Cos4_O = Math.Cos(4 * O);
            Cos5_O = Math.Cos(5 * O);

            // The Jupiter branch never writes dhl, so Jupiter's latitude term stays at the
            // caller's zero.
            if (pPlanetIndex == 4)
            {
                dml = (0.331364 - (0.010281 + 0.004692 * J1) * J1) * Sin_J5 + (0.003228 - (0.064436 - 0.002075 * J1) * J1) * Cos_J5
                    - (0.003083 + (0.000275 - 0.000489 * J1) * J1) * Sin2_J5 + 0.002472 * Sin_J6
                    + 0.013619 * Sin_O + 0.018472 * Sin2_O + 0.006717 * Sin3_O + 0.002775 * Sin4_O
                    + 0.006417 * Sin2_O * Sin_J3 + (0.007275 - 0.001253 * J1) * Sin_O * Sin_J3
                    + 0.002439 * Sin3_O * Sin_J3 - (0.035681 + 0.001208 * J1) * Sin_O * Cos_J3 - 0.003767 * Cos2_O * Sin_J3
                    - (0.033839 + 0.001125 * J1) * Cos_O * Sin_J3 - 0.004261 * Sin2_O * Cos_J3 + (0.001161 * J1 - 0.006333) *
                      Cos_O * Sin_J3 + 0.002178 * Cos_J3 - 0.006675 * Cos2_O * Cos_J3 - 0.002664 * Cos3_O * Cos_J3
                    - 0.002572 * Sin_O * Sin2_J3 - 0.003567 * Sin2_O * Sin2_J3 + 0.002094 * Cos_O * Cos2_J3
                    + 0.003342 * Cos2_O * Cos2_J3;
                dml = calc.DegreesToRads(dml);
                Ds = (3606 + (130 - 43 * J1) * J1) * Sin_J5 + (1289 - 580 * J1) * Cos_J5 - 6764 * Sin_O * Sin_J3
                   - 1110 * Sin2_O * Sin_J3 - 224 * Sin3_O * Sin_J3 - 204 * Sin_J3 + (1284 + 116 * J1) * Cos_O * Sin_J3
                   + 188 * Cos2_O * Sin_J3 + (1460 + 130 * J1) * Sin_O * Cos_J3 + 224 * Sin2_O * Cos_J3 - 817 * Cos_J3
                   + 6074 * Cos_J3 * Cos_O + 992 * Cos2_O * Cos_J3 + 508 * Cos3_O * Cos_J3 + 230 * Cos4_O * Cos_J3
                   + 108 * Cos5_O * Cos_J3 - (956 + 73 * J1) * Sin_O * Sin2_J3 + 448 * Sin2_O * Sin2_J3
                   + 137 * Sin3_O * Sin2_J3 + (108 * J1 - 997) * Cos_O * Sin2_J3 + 480 * Cos2_O * Sin2_J3
                   + 148 * Cos3_O * Sin2_J3 + (99 * J1 - 956) * Sin_O * Cos2_J3 + 490 * Sin2_O * Cos2_J3
                   + 158 * Sin3_O * Cos2_J3 + 179 * Cos2_J3 + (1024 + 75 * J1) * Cos_O * Cos2_J3 - 437 * Cos2_O * Cos2_J3
                   - 132 * Cos3_O * Cos2_J3;

                Ds = Ds * 0.0000001;
                K = (0.007192 - 0.003147 * J1) * Sin_J5 - 0.004344 * Sin_J3 + (J1 * (0.000197 * J1 - 0.000675) - 0.020428) * Cos_J5
                    + 0.034036 * Cos_O * Sin_J3 + (0.007269 + 0.000672 * J1) * Sin_O * Sin_J3 + 0.005614 * Cos2_O * Sin_J3
                    + 0.002964 * Cos3_O * Sin_J3 + 0.037761 * Sin_O * Cos_J3 + 0.006158 * Sin2_O * Cos_J3 - 0.006603 * Cos_O * Cos_J3
                    - 0.005356 * Sin_O * Sin2_J3 + 0.002722 * Sin2_O * Sin2_J3 + 0.004483 * Cos_O * Sin2_J3
                    - 0.002642 * Cos2_O * Sin2_J3 + 0.004403 * Sin_O * Cos2_J3 - 0.002536 * Sin2_O * Cos2_J3
                    + 0.005547 * Cos_O * Cos2_J3 - 0.002689 * Cos2_O * Cos2_J3;

                // DM = dml − rad(K)/e, with e the unperturbed eccentricity from column 4;
                // CalcOrbitalElements adds DM to the mean anomaly and uses dml − DM again in the
                // argument of latitude.
                DM = dml - (calc.DegreesToRads(K)) / planetOrbitalElementsAtDate[pPlanetIndex, 4];

                DA = 205 * Cos_O - 263 * Cos_J5 + 693 * Cos2_O + 312 * Cos3_O + 147 * Cos4_O +
                      299 * Sin_O * Sin_J3 + 181 * Cos2_O * Sin_J3 + 204 * Sin2_O * Cos_J3 + 111 * Sin3_O * Cos_J3
                      - 337 * Cos_O * Cos_J3 - 111 * Cos2_O * Cos_J3;

                DA = DA * 0.000001;
            }
            else
            {
                // Saturn additionally needs third and fourth harmonics of J3, the fifth of O and I
                // = J4 − J3, and it is the only one of the pair that produces a latitude term dhl.
                Sin3_J3 = Math.Sin(3 * J3);
                Cos3_J3 = Math.Cos(3 * J3);
                Sin4_J3 = Math.Sin(4 * J3);
                Cos4_J3 = Math.Cos(4 * J3);
                Cos2_J5 = Math.Cos(2 * J5);
                Sin5_O = Math.Sin(5 * O);

                I = J4 - J3;
                Sin2_I = Math.Sin(2 * I);
                Cos2_I = Math.Cos(2 * I);
                Sin3_I = Math.Sin(3 * I);
                Cos3_I = Math.Cos(3 * I);

                dml = 0.007581 * Sin2_J5 - 0.007986 * Sin_J6 - 0.148811 * Sin_O - 0.040786 * Sin2_O -
                    (0.814181 - (0.018150 - 0.016714 * J1) * J1) * Sin_J5 -
                    (0.010497 - (0.160906 - 0.004100 * J1) * J1) * Cos_J5 - 0.015208 * Sin3_O -
                    0.006339 * Sin4_O - 0.006244 * Sin_J3 - 0.016500 * Sin2_O * Sin_J3
                    + (0.008931 + 0.002728 * J1) * Sin_O * Sin_J3 - 0.005775 * Sin3_O * Sin_J3 +
                    (0.081344 + 0.003206 * J1) * Cos_O * Sin_J3 +
                    0.015019 * Cos2_O * Sin_J3 + (0.085581 + 0.002494 * J1) * Sin_O * Cos_J3 +
                    0.014394 * Cos2_O * Cos_J3 + (0.025328 - 0.003117 * J1) * Cos_O * Cos_J3 +
                    0.006319 * Cos3_O * Cos_J3 + 0.006369 * Sin_O * Sin2_J3 + 0.009156 * Sin2_O * Sin2_J3 +
                    0.007525 * Sin3_I * Sin2_J3 - 0.005236 * Cos_O * Cos2_J3 - 0.007736 * Cos2_O * Cos2_J3 -
                    0.007528 * Cos3_I * Cos2_J3;
                dml = calc.DegreesToRads(dml);
                Ds = (-7927 + (2548 + 91 * J1) * J1) * Sin_J5 + (13381 + (1226 - 253 * J1) * J1) * Cos_J5 +
                    (248 - 121 * J1) * Sin2_J5 - (305 + 91 * J1) * Cos2_J5 + 412 * Sin2_O + 12415 * Sin_J3 +
                    (390 - 617 * J1) * Sin_O * Sin_J3 + (165 - 204 * J1) * Sin2_O * Sin_J3
                    + 26599 * Cos_O * Sin_J3 - 4687 * Cos2_O * Sin_J3 - 1870 * Cos3_O * Sin_J3 -
                    821 * Cos4_O * Sin_J3 - 377 * Cos5_O * Sin_J3 + 497 * Cos2_I * Sin_J3 +
                    (163 - 611 * J1) * Cos_J3 - 12696 * Sin_O * Cos_J3;
                // Ds is summed over two statements and the total is scaled by 1e-7 only after
                // both.
                Ds = Ds - 4200 * Sin2_O * Cos_J3
                    - 1503 * Sin3_O * Cos_J3 - 619 * Sin4_O * Cos_J3 - 268 * Sin5_O * Cos_J3
                    - (282 + 1306 * J1) * Cos_O * Cos_J3 + (-86 + 230 * J1) * Cos2_O * Cos_J3 +
                    461 * Sin2_I * Cos_J3 - 350 * Sin2_J3 + (2211 - 286 * J1) * Sin_O * Sin2_J3 - 2208 * Sin2_O * Sin2_J3
                    - 568 * Sin3_O * Sin2_J3 - 346 * Sin4_O * Sin2_J3 - (2780 + 222 * J1) * Cos_O * Sin2_J3
                    + (2022 + 263 * J1) * Cos2_O * Sin2_J3 + 248 * Cos3_O * Sin2_J3 + 242 * Sin3_I * Sin2_J3
                    + 467 * Cos3_I * Sin2_J3 - 490 * Cos2_J3 - (2842 + 279 * J1) * Sin_O * Cos2_J3
                    + (128 + 226 * J1) * Sin2_O * Cos2_J3 + 224 * Sin3_O * Cos2_J3 +
                    (-1594 + 282 * J1) * Cos_O * Cos2_J3 + (2162 - 207 * J1) * Cos2_O * Cos2_J3
                    + 561 * Cos3_O * Cos2_J3 + 343 * Cos4_O * Cos2_J3 + 469 * Sin3_I * Cos2_J3
                    - 242 * Cos3_I * Cos2_J3 - 205 * Sin_O * Sin3_J3 + 262 * Sin3_O * Sin3_J3 +
                    208 * Cos_O * Cos3_J3 - 271 * Cos3_O * Cos3_J3 - 382 * Cos3_O * Sin4_J3 -
                    376 * Sin3_O * Cos4_J3;
                Ds = Ds * 0.0000001;
                K = (0.077108 + (0.007186 - 0.001533 * J1) * J1) * Sin_J5 - 0.007075 * Sin_O + (0.045803 - (0.014766 + 0.000536 * J1) * J1) * Cos_J5 - 0.072586 * Cos_J3 - 0.075825 * Sin_O * Sin_J3 - 0.024839 * Sin2_O * Sin_J3
                  - 0.008631 * Sin3_O * Sin_J3 - 0.150383 * Cos_O * Cos_J3 + 0.026897 * Cos2_O * Cos_J3 + 0.010053 * Cos3_O * Cos_J3
                  - (0.013597 + 0.001719 * J1) * Sin_O * Sin2_J3 + 0.011981 * Sin2_O * Cos2_J3 -
                  (0.007742 - 0.001517 * J1) * Cos_O * Sin2_J3 +
                  (0.013586 - 0.001375 * J1) * Cos2_O * Sin2_J3 -
                  (0.013667 - 0.001239 * J1) * Sin_O * Cos2_J3 +
                  (0.014861 + 0.001136 * J1) * Cos_O * Cos2_J3 -
                  (0.013064 + 0.001628 * J1) * Cos2_O * Cos2_J3;

                DM = dml - (calc.DegreesToRads(K)) / planetOrbitalElementsAtDate[pPlanetIndex, 4];

                DA = 572 * Sin_J5 - 1590 * Sin2_O * Cos_J3 + 2933 * Cos_J5 - 647 * Sin3_O * Cos_J3 + 33629 * Cos_O - 344 * Sin4_O * Cos_J3 -
                     3081 * Cos2_O + 2885 * Cos_O * Cos_J3 - 1423 * Cos3_O + (2172 + 102 * J1) * Cos2_O * Cos_J3 - 671 * Cos4_O + 296 * Cos3_O * Cos_J3 - 320 * Cos5_O -
                     267 * Sin2_O * Sin2_J3 + 1098 * Sin_J3 - 778 * Cos_O * Sin2_J3 - 2812 * Sin_O * Sin_J3 + 495 * Cos2_O * Sin2_J3 + 688 * Sin2_O * Sin_J3 + 250 * Cos3_O * Sin2_J3
                     - 393 * Sin3_O * Sin_J3 - 856 * Sin_O * Cos2_J3 - 228 * Sin4_O * Sin_J3 + 441 * Sin2_O * Cos2_J3 + 2138 * Cos_O * Sin_J3 + 296 * Cos2_O * Cos2_J3 - 999 * Cos2_O * Sin_J3
                     + 211 * Cos3_O * Cos2_J3 - 642 * Cos3_O * Sin_J3 - 427 * Sin_O * Sin3_J3 - 325 * Cos4_O * Sin_J3 + 398 * Sin3_O * Sin3_J3 - 890 * Cos_J3 + 344 * Cos_O * Cos3_J3
                     + 2206 * Sin_O * Cos_J3 - 427 * Cos3_O * Cos3_J3;

                DA = DA * (0.000001);
                // dhl is summed in degrees and converted to radians before it is added to the
                // latitude in CalcOrbitalElements.
                dhl = 0.000747 * Cos_O * Sin_J3 + 0.001069 * Cos_O * Cos_J3 +
                    0.002108 * Sin2_O * Sin2_J3 + 0.001261 * Cos2_O * Sin2_J3 + 0.001236 * Sin2_O * Cos2_J3 - 0.002075 * Cos2_O * Cos2_J3;
                dhl = calc.DegreesToRads(dhl);
            }
        }

        /// <summary>
        /// Uranus (6) and Neptune (7): P is a further angle reduced to [0, 2π) and Q = 2P − J4
        /// drives most terms, while R, S and T are angle differences defined differently per body.
        /// Unlike the Jupiter/Saturn path this writes dl, in degrees, and dr, which
        /// CalcOrbitalElements adds directly to the radius.
        /// </summary>
        void CalcPerturbationsForUranusNeptune(int PlanetIndex, 
                                            double pJulianDtCenturies,
                                            double J1, double J2, double J3, double J4, double J6,
                                            ref double dl, ref double dr, 
                                            ref double dml, ref double Ds, ref double DM, ref double DA, ref double dhl)
        {
            double Sin_P, Cos_P;
            double Sin_Q, Cos_Q, Sin2_Q, Cos2_Q;
            double P;
            double Q;
            double S;
            double R;
            double Sin_S, Cos_S;
            double Sin2_T, Cos2_T;
            double Sin_J4, Cos_J4, Sin2_J4, Cos2_J4;
            double O;
            double T;

            P = 1.46205 + 3.81337 * pJulianDtCenturies;
            P = P - (Conversion.Int((P / tpi))) * tpi;
            Q = 2.0 * P - J4;
            Sin_Q = Math.Sin(Q);
            Cos_Q = Math.Cos(Q);
            Sin2_Q = Math.Sin(2 * Q);
            Cos2_Q = Math.Cos(2 * Q);

            if (PlanetIndex == 6)
            {
                R = J4 - J2;
                S = J4 - J3;
                T = P - J4;

                dml = (0.864319 - 0.001583 * J1) * Sin_Q + (0.082222 - 0.006833 * J1) * Cos_Q +
                    0.036017 * Sin2_Q - 0.003019 * Cos2_Q + 0.008122 * Math.Sin(J6);
                dml = calc.DegreesToRads(dml);
                O = 0.120303 * Sin_Q + 0.006197 * Sin2_Q + (0.019472 - 0.000947 * J1) * Cos_Q;
                // Same form as for Jupiter and Saturn: the O series in radians divided by the
                // unperturbed eccentricity is removed from dml.
                DM = dml - calc.DegreesToRads(O) / planetOrbitalElementsAtDate[PlanetIndex, 4];
                Ds = (163 * J1 - 3349) * Sin_Q + 20981 * Cos_Q + 1311 * Cos2_Q;
                Ds = Ds * 0.0000001;

                // Uranus's DA is used as computed, with no further scale factor, unlike Neptune's
                // below.
                DA = -0.003825 * Cos_Q;

                dl = (0.010122 - 0.000988 * J1) * Math.Sin(J4 + S) + (-0.038581 + (0.002031 - 0.00191 * J1) * J1) * Math.Cos(J4 + S) +
                    (0.034964 - (0.001038 - 0.000868 * J1) * J1) * Math.Cos(2 * J4 + S) + 0.005594 * Math.Sin(J4 + 3 * T) -
                    0.014808 * Math.Sin(R) - 0.005794 * Math.Sin(S) + 0.002347 * Math.Cos(S) + 0.009872 * Math.Sin(T) + 0.008803 * Math.Sin(2 * T) - 0.004308 * Math.Sin(3 * T);

                Sin_S = Math.Sin(S); Cos_S = Math.Cos(S);
                Sin_J4 = Math.Sin(J4); Cos_J4 = Math.Cos(J4);
                Sin2_J4 = Math.Sin(2 * J4); Cos2_J4 = Math.Cos(2 * J4);
                dhl = (0.000458 * Sin_S - 0.000642 * Cos_S - 0.000517 * Math.Cos(4 * T)) * Sin_J4 -
                       (0.000347 * Sin_S + 0.000853 * Cos_S + 0.000517 * Math.Sin(4 * S)) * Cos_J4 +
                       0.000403 * (Math.Cos(2 * T) * Sin2_J4 + Math.Sin(2 * T) * Cos2_J4);

                dhl = calc.DegreesToRads(dhl);

                // dr is summed in millionths and scaled by 1e-6 on the next line.
                dr = -25948 + 4985 * Math.Cos(R) - 1230 * Cos_J4 + 3354 * Cos_S + 904 * Math.Cos(2 * T) + 894 * (Math.Cos(T) - Math.Cos(3 * T)) +
                    (5795 * Cos_J4 - 1165 * Sin_J4 + 1388 * Cos2_J4) * Sin_S +
                    (1351 * Cos_J4 + 5702 * Sin_J4 + 1388 * Sin2_J4) * Cos_S;
                dr = dr * 0.000001;
            }
            else
            {
                R = P - J2;
                S = P - J3;
                T = P - J4;

                dml = (0.001089 * J1 - 0.589833) * Sin_Q + (0.004658 * J1 - 0.056094) * Cos_Q - 0.024286 * Sin2_Q;
                dml = calc.DegreesToRads(dml);
                O = 0.024039 * Sin_Q - 0.025303 * Cos_Q + 0.006206 * Sin2_Q - 0.005992 * Cos2_Q;
                DM = dml - calc.DegreesToRads(O) / planetOrbitalElementsAtDate[PlanetIndex, 4];
                Ds = 4389 * Sin_Q + 1129 * Sin2_Q + 4262 * Cos_Q + 1089 * Cos2_Q;
                Ds = Ds * 0.0000001;

                DA = 8189 * Cos_Q - 817 * Sin_Q + 781 * Cos2_Q;
                DA = DA * 0.000001;

                Sin2_T = Math.Sin(2 * T);
                Cos2_T = Math.Cos(2 * T);
                Sin_P = Math.Sin(P);
                Cos_P = Math.Cos(P);
                dl = -0.009556 * Math.Sin(R) - 0.005178 * Math.Sin(S) + 0.002572 * Sin2_T - 0.002972 * Cos2_T * Sin_P - 0.002833 * Sin2_T * Cos_P;
                dhl = 0.000336 * Cos2_T * Sin_P + 0.000364 * Sin2_T * Cos_P;
                dhl = calc.DegreesToRads(dhl);
                dr = -40596 + 4992 * Math.Cos(R) + 2744 * Math.Cos(S) + 2044 * Math.Cos(T) + 1051 * Cos2_T;
                dr = dr * 0.000001;

            }
        }

        /// <summary>
        /// Mars series from the Sun's mean anomaly mas and the entries at indices 2, 3 and 4 of
        /// planetMeanAnomalies, which must be current for the pass. dml is converted to radians and
        /// DM set equal to it, dl stays in degrees, and dr is added to the radius unchanged.
        /// </summary>
        void CalcPerturbationsForMars(double mas, 
            ref double dl, ref double dr, ref double dml, ref double DM)
        {
            double g;
            double h;
            double a = (3.0 * planetMeanAnomalies[4] - 8.0 * planetMeanAnomalies[3] + 4.0 * mas);
            g = Math.Sin(a);
            h = Math.Cos(a);
            dml = -1.0 * ((0.01133 * g) + (0.00933 * h));
            dml = calc.DegreesToRads(dml);
            DM = dml;
            dl = 0.00705d * Math.Cos(planetMeanAnomalies[4] - planetMeanAnomalies[3] - 0.85448d) + 0.00607d * Math.Cos(2.0 * planetMeanAnomalies[4] - planetMeanAnomalies[3] - 3.28730d) +
                0.00445d * Math.Cos(2.0 * planetMeanAnomalies[4] - 2.0 * planetMeanAnomalies[3] - 3.34920d) +
                0.00388d * Math.Cos(mas - 2.0 * planetMeanAnomalies[3] + 0.35771d) +
                0.00238d * Math.Cos(mas - planetMeanAnomalies[3] + 0.61256d) +
                0.00204d * Math.Cos(2.0 * mas - 3.0 * planetMeanAnomalies[3] + 2.76880d) +
                0.00177d * Math.Cos(3.0 * planetMeanAnomalies[3] - planetMeanAnomalies[2] - 1.00530d) +
                0.00136d * Math.Cos(2.0 * mas - 4.0 * planetMeanAnomalies[3] + 2.68940d) +
                0.00104d * Math.Cos(planetMeanAnomalies[4] + 0.30749d);

            dr = (0.000053227d * Math.Cos(planetMeanAnomalies[4] - planetMeanAnomalies[3] + 0.717864d)) +
                (0.000050989 * Math.Cos(2.0 * planetMeanAnomalies[4] - 2.0 * planetMeanAnomalies[3] - 1.779970d)) +
                (0.000038278 * Math.Cos(2.0 * planetMeanAnomalies[4] - planetMeanAnomalies[3] - 1.716170d)) +
                (0.000015996 * Math.Cos(mas - planetMeanAnomalies[3] - 0.969618d)) +
                (0.000014764 * Math.Cos((2.0 * mas) - (3.0 * planetMeanAnomalies[3]) + 1.197680d)) +
                (0.000008966 * Math.Cos(planetMeanAnomalies[4] - (2.0 * planetMeanAnomalies[3]) + 0.761225d)) +
                (0.000007914 * Math.Cos((3.0 * planetMeanAnomalies[4]) - (2.0 * planetMeanAnomalies[3]) - 2.438870d)) +
                (0.000007004 * Math.Cos((2.0 * planetMeanAnomalies[4]) - (3.0 * planetMeanAnomalies[3]) - 1.795730d)) +
                (0.000006620 * Math.Cos(mas - (2.0 * planetMeanAnomalies[3]) + 1.975750d)) +
                (0.000004930 * Math.Cos((3.0 * planetMeanAnomalies[4]) - (3.0 * planetMeanAnomalies[3]) - 1.330690d)) +
                (0.000004693 * Math.Cos((3.0 * mas) - (5.0 * planetMeanAnomalies[3]) + 3.326650d)) +
                (0.000004571 * Math.Cos((2.0 * mas) - (4.0 * planetMeanAnomalies[3]) + 4.270860d)) +
                (0.000004409 * Math.Cos((3.0 * planetMeanAnomalies[4]) - planetMeanAnomalies[3] - 2.021580d));
        }

        /// <summary>
        /// Venus: dml is one sine of a linear angle in the century time, converted to radians, with
        /// DM equal to it; dl (degrees) and dr are sums of cosines mixing mas with the mean
        /// anomalies at indices 2 and 4.
        /// </summary>
        void CalcPerturbationsForVenus(double pJulianDtCenturies,
                                            double mas, ref double dl, ref double dr, ref double dml, ref double DM)
        {
            dml = 0.00077 * Math.Sin(4.14060d + pJulianDtCenturies * 2.62270d);
            dml = calc.DegreesToRads(dml);
            DM = dml;
            dl = 0.00313 * Math.Cos(2.0 * mas - 2.0 * planetMeanAnomalies[2] - 2.587d) + 0.00198 * Math.Cos(3.0 * mas - 3.0 * planetMeanAnomalies[2] + 0.044768d) +
                0.00136 * Math.Cos(mas - planetMeanAnomalies[2] - 2.07880d) + 0.00096 * Math.Cos(3.0 * mas - 2.0 * planetMeanAnomalies[2] - 2.3721d) +
                0.00082 * Math.Cos(planetMeanAnomalies[4] - planetMeanAnomalies[2] - 3.63180d);

            dr = (0.000022501d * Math.Cos(2.0 * mas - 2.0 * planetMeanAnomalies[2] - 1.015920d)) +
                (0.000019045 * Math.Cos(3.0 * mas - 3.0 * planetMeanAnomalies[2] + 1.615770d)) +
                (0.000006887 * Math.Cos(planetMeanAnomalies[4] - planetMeanAnomalies[2] - 2.061060d)) +
                (0.000005172 * Math.Cos(mas - planetMeanAnomalies[2] - 0.508065d)) +
                (0.000003620 * Math.Cos((5.0 * mas) - (4.0 * planetMeanAnomalies[2]) - 1.818770d)) +
                (0.000003283 * Math.Cos((4.0 * mas) - (4.0 * planetMeanAnomalies[2]) + 1.108510d)) +
                (0.000003074 * Math.Cos((2.0 * planetMeanAnomalies[4]) - (2.0 * planetMeanAnomalies[2]) - 0.962846d));
        }

        /// <summary>
        /// Mercury writes only dl and dr, from the mean anomalies at indices 1, 2 and 4, so its dml
        /// and DM stay zero.
        /// </summary>
        void CalcPerturbationsForMercury(ref double dl, ref double dr)
        {
            dl = 0.00204 * Math.Cos(5.0 * planetMeanAnomalies[2] - 2.0 * planetMeanAnomalies[1] + 0.21328) +
                0.00103 * Math.Cos(2.0 * planetMeanAnomalies[2] - planetMeanAnomalies[1] - 2.80460) +
                0.00091 * Math.Cos(2.0 * planetMeanAnomalies[4] - planetMeanAnomalies[1] - 0.645820) +
                0.00078 * Math.Cos(5.0 * planetMeanAnomalies[2] - 3.0 * planetMeanAnomalies[1] + 0.176920);

            dr = (0.000007525 * Math.Cos((2.0 * planetMeanAnomalies[4]) - planetMeanAnomalies[1] + 0.925251)) +
                (0.000006802 * Math.Cos((5.0 * planetMeanAnomalies[2]) - (3.0 * planetMeanAnomalies[1]) - 4.536420)) +
                (0.000005457 * Math.Cos((2.0 * planetMeanAnomalies[2]) - (2.0 * planetMeanAnomalies[1]) - 1.242460)) +
                (0.000003569 * Math.Cos((5.0 * planetMeanAnomalies[2]) - planetMeanAnomalies[1] - 1.356990));
        }

        /// <summary>
        /// Rotates ecliptic longitude pX and latitude pY (radians) into right ascension and
        /// declination (radians), using Obliq's mean obliquity plus Nutat's second output; pCy
        /// returns cos(pY), replaced by 1e-20 when smaller in size, for the caller's elongation.
        /// </summary>
        void GeoLongLatToRADec(double pJulianDtCenturies, 
                                    double pX, double pY, ref double pRA, ref double pDec, ref double pCy)
        {
            double Sin_X;
            double Cos_X;
            double Sin_Y;
            double Cos_tec;
            double psid = 0, eps = 0;
            double Epsilon;
            double Sin_Epsilon, Cos_Epsilon;
            double Sin_Dec;

            // Here psid receives Nutat's first output and eps its second, and eps is what shifts
            // the obliquity.
            Nutat(pJulianDtCenturies, ref psid, ref eps);

            Epsilon = Obliq(pJulianDtCenturies);

            Epsilon = calc.DegreesToRads(Epsilon + eps);
            Sin_Epsilon = Math.Sin(Epsilon);
            Cos_Epsilon = Math.Cos(Epsilon);
            pCy = Math.Cos(pY);
            Sin_Y = Math.Sin(pY);

            if (Math.Abs(pCy) < 1E-20)
            {
                pCy = 1E-20;
            }

            // Cos_tec is tan(pY); the replacement above keeps this division finite at latitude ±90
            // degrees.
            Cos_tec = Sin_Y / pCy;
            Cos_X = Math.Cos(pX);
            Sin_X = Math.Sin(pX);
            // sin Dec = sin β·cos ε + cos β·sin ε·sin λ, the two minus signs cancelling.
            Sin_Dec = Sin_Y * Cos_Epsilon - pCy * Sin_Epsilon * Sin_X * -1;
            pDec = Math.Asin(Sin_Dec);
            // Sin_Y is reused for the RA numerator sin λ·cos ε − tan β·sin ε; π is added when cos
            // λ < 0, and the range checks leave pRA in [0, 2π]. Example: λ = π and β = 0 give a
            // numerator near 0, Atan near 0, plus π, so pRA ≈ π.
            Sin_Y = Sin_X * Cos_Epsilon + Cos_tec * Sin_Epsilon * -1;
            pRA = Math.Atan(Sin_Y / Cos_X);
            if (Cos_X < 0)
            {
                pRA += Math.PI;
            }
            if (pRA > tpi)
            {
                pRA -= tpi;
            }
            if (pRA < 0)
            {
                pRA += tpi;
            }
        }

        /// <summary>
        /// Evaluates five angles as base + quadratic term + 360 × fraction of (rate × T), with
        /// omega subtracting its fraction so it decreases over time, converts them to radians, and
        /// sums a sine series and a cosine series whose coefficients are in arcseconds; dividing by
        /// 3600 returns both in degrees, the sine series first.
        /// </summary>
        void Nutat(double pJulianDtCenturies, 
                                   ref double pdpsi, ref double pdeps)
        {
            double L, Lp, M, Mp, omega, L2, Lp2, Omega2;
            double T = pJulianDtCenturies;
            double t2 = T * T;
            double frac, t;

            t = 100.0021358 * T;
            // Only the fractional part of the turn count is kept, e.g. T = 0.1 gives t =
            // 10.00021358 and adds 360 × 0.00021358 ≈ 0.0769 degrees.
            frac = 360 * (t - Conversion.Int(t));
            L = 279.6967 + 0.000303 * t2 + frac;
            t = 1336.855231 * T;
            frac = 360 * (t - Conversion.Int(t));
            Lp = 270.4342 - 0.001133 * t2 + frac;
            t = 99.99736056 * T;
            frac = 360 * (t - Conversion.Int(t));
            M = 358.4758 - 0.00015 * t2 + frac;
            t = 1325.552359 * T;
            frac = 360 * (t - Conversion.Int(t));
            Mp = 296.1046 + 0.009192 * t2 + frac;
            t = 5.372616667 * T;
            frac = 360 * (t - Conversion.Int(t));
            omega = 259.1833 + 0.002078 * t2 - frac;
            L2 = 2.0 * calc.DegreesToRads(L);
            omega = calc.DegreesToRads(omega);
            Omega2 = 2.0 * omega;
            M = calc.DegreesToRads(M);
            Lp2 = 2.0 * calc.DegreesToRads(Lp);
            Mp = calc.DegreesToRads(Mp);

            pdpsi = (-17.2327 - 0.01737 * T) * Math.Sin(omega) + (-1.2729 - 0.00013 * T) * Math.Sin(L2) + 0.2088 * Math.Sin(Omega2) -
                0.2037 * Math.Sin(Lp2) + (0.1261 - 0.00031 * T) * Math.Sin(M) + 0.0675 * Math.Sin(Mp) -
                (0.0497 - 0.00012 * T) * Math.Sin(L2 + M) - 0.0342 * Math.Sin(Lp2 - omega) - 0.0261 * Math.Sin(Lp2 + Mp) +
                0.0214 * Math.Sin(L2 - M) - 0.0149 * Math.Sin(L2 - Lp2 + Mp) + 0.0124 * Math.Sin(L2 - omega) + 0.0114 * Math.Sin(Lp2 - Mp);

            pdeps = (9.21 + 0.00091 * T) * Math.Cos(omega) + (0.5522 - 0.00029 * T) * Math.Cos(L2) - 0.0904 * Math.Cos(Omega2) +
                0.0884 * Math.Cos(Lp2) + 0.0216 * Math.Cos(L2 + M) + 0.0183 * Math.Cos(Lp2 - omega) + 0.0113 * Math.Cos(Lp2 + Mp) -
                0.0093 * Math.Cos(L2 - M) - 0.0066 * Math.Cos(L2 - omega);

            pdpsi = pdpsi / 3600.0;
            pdeps = pdeps / 3600.0;
        }

        double Obliq(double pJulianDtCenturies)
        {
            // Computes mean obliquity of the ecliptic in degrees
            double eps;
            // Coefficients are arcseconds, divided by 3600: T = 0 gives 23.45229444 degrees and T
            // = 1 gives about 23.43928.
            eps = ((((-0.00181 * pJulianDtCenturies) + 0.0059) * pJulianDtCenturies) + 46.845) * pJulianDtCenturies;
            return 23.45229444 - eps / 3600;
        }

        /// <summary>
        /// Returns the Sun's geocentric longitude in radians, wrapped to [0, 2π], the Earth–Sun
        /// distance, and in ma the anomaly l in radians before reduction. l (degrees) is the
        /// anomaly fed to Kepler's equation, and m − l plus the periodic term longPert is added to
        /// the true anomaly to form the longitude.
        /// </summary>
        void Sun(double pJulianDtCenturies,
                                  ref double pSunEarthDistance, ref double pSunGeocentricLong, ref double ma)
        {
            double Ss, As;
            double l, m;
            double argA, argB, argC, argD, argE, argH;
            double longPert, radPert;
            double T2 = pJulianDtCenturies * pJulianDtCenturies;
            double frac;
            double ms, mss, tmp1, e;

            ms = 100.0021359 * pJulianDtCenturies;
            frac = 360 * (ms - Conversion.Int(ms));
            m = 279.69668 + 0.0003025 * T2 + frac;
            ms = 99.99736042 * pJulianDtCenturies;
            frac = 360 * (ms - Conversion.Int(ms));
            l = 358.47583 - (0.00015 + 0.0000033 * pJulianDtCenturies) * T2 + frac;
            // The eccentricity drifts slowly with time: 0.01675104 at T = 0.
            e = 0.01675104 - 0.0000418 * pJulianDtCenturies - 0.000000126 * T2;
            ma = calc.DegreesToRads(l);
            tmp1 = ma - tpi * Conversion.Int(ma / tpi);
            mss = tmp1;
            Threshold(tmp1, e, ref mss);
            // Same half-angle conversion as in CalcOrbitalElements, from the eccentric anomaly mss
            // to the true anomaly As.
            Ss = Math.Sqrt((1.0 + e) / (1.0 - e)) * Math.Tan(mss / 2.0);
            As = 2.0 * Math.Atan(Ss);
            // Each periodic argument is a base angle plus 360 × fraction of its turn count, except
            // argE, which grows linearly without reduction.
            ms = 62.55209472 * pJulianDtCenturies;
            frac = 360 * (ms - Conversion.Int(ms));
            argA = calc.DegreesToRads(153.23 + frac);
            ms = 125.1041894 * pJulianDtCenturies;
            frac = 360 * (ms - Conversion.Int(ms));
            argB = calc.DegreesToRads(216.57 + frac);
            ms = 91.56766028 * pJulianDtCenturies;
            frac = 360 * (ms - Conversion.Int(ms));
            argC = calc.DegreesToRads(312.69 + frac);
            ms = 1236.853095 * pJulianDtCenturies;
            frac = 360 * (ms - Conversion.Int(ms));
            argD = calc.DegreesToRads(350.74 - 0.00144 * T2 + frac);
            argE = calc.DegreesToRads(231.19 + 20.2 * pJulianDtCenturies);
            ms = 183.1353208 * pJulianDtCenturies;
            frac = 360 * (ms - Conversion.Int(ms));
            argH = calc.DegreesToRads(353.4 + frac);
            longPert = 0.00134 * Math.Cos(argA) + 0.00154 * Math.Cos(argB) + 0.002 * Math.Cos(argC) + 0.00179 * Math.Sin(argD) + 0.00178 * Math.Sin(argE);
            radPert = 0.00000543 * Math.Sin(argA) + 0.00001575 * Math.Sin(argB) + 0.00001627 * Math.Sin(argC) + 0.00003076 * Math.Cos(argD) + 0.00000927 * Math.Sin(argH);
            pSunGeocentricLong = As + calc.DegreesToRads(m - l + longPert);
            // Distance = 1.0000002 × (1 − e·cos E) + radPert; E = 0 at T = 0 gives about 0.98325
            // before radPert.
            pSunEarthDistance = 1.0000002 * (1 - (e * Math.Cos(mss))) + radPert;
            while ((pSunGeocentricLong < 0))
            {
                pSunGeocentricLong = pSunGeocentricLong + tpi;
            }
            while ((pSunGeocentricLong > tpi))
            {
                pSunGeocentricLong = pSunGeocentricLong - tpi;
            }
        }

        /// <summary>
        /// Writes fixed values into every cell of the 8 × 23 table passed in; row r is planet index
        /// r + 1 and the columns follow the layout CalcPlanetPositions reads. In the last row all
        /// time coefficients except the mean-longitude rate are zero, so its other elements stay
        /// constant.
        /// </summary>
        void LoadPlanetsOrbitalElements(double[,] pPlanetElements)
        {
            pPlanetElements[0, 0] = 178.179078;
            pPlanetElements[0, 1] = 415.2057519;
            pPlanetElements[0, 2] = 0.0003011;
            pPlanetElements[0, 3] = 0;
            pPlanetElements[0, 4] = 75.899697;
            pPlanetElements[0, 5] = 1.5554889;
            pPlanetElements[0, 6] = 0.0002947;
            pPlanetElements[0, 7] = 0;
            pPlanetElements[0, 8] = 0.20561421;
            pPlanetElements[0, 9] = 0.00002046;
            pPlanetElements[0, 10] = -0.00000003;
            pPlanetElements[0, 11] = 0;
            pPlanetElements[0, 12] = 7.002881;
            pPlanetElements[0, 13] = 0.0018608;
            pPlanetElements[0, 14] = -0.0000183;
            pPlanetElements[0, 15] = 0;
            pPlanetElements[0, 16] = 47.145944;
            pPlanetElements[0, 17] = 1.1852083;
            pPlanetElements[0, 18] = 0.0001739;
            pPlanetElements[0, 19] = 0;
            pPlanetElements[0, 20] = 0.3870986;
            pPlanetElements[0, 21] = 6.72;
            pPlanetElements[0, 22] = -0.42;
            pPlanetElements[1, 0] = 342.767053;
            pPlanetElements[1, 1] = 162.5533664;
            pPlanetElements[1, 2] = 0.0003097;
            pPlanetElements[1, 3] = 0;
            pPlanetElements[1, 4] = 130.163833;
            pPlanetElements[1, 5] = 1.4080361;
            pPlanetElements[1, 6] = -0.0009764;
            pPlanetElements[1, 7] = 0;
            pPlanetElements[1, 8] = 0.00682069;
            pPlanetElements[1, 9] = -0.00004774;
            pPlanetElements[1, 10] = 0.000000091;
            pPlanetElements[1, 11] = 0;
            pPlanetElements[1, 12] = 3.393631;
            pPlanetElements[1, 13] = 0.0010058;
            pPlanetElements[1, 14] = -0.000001;
            pPlanetElements[1, 15] = 0;
            pPlanetElements[1, 16] = 75.779647;
            pPlanetElements[1, 17] = 0.89985;
            pPlanetElements[1, 18] = 0.00041;
            pPlanetElements[1, 19] = 0;
            pPlanetElements[1, 20] = 0.7233316;
            pPlanetElements[1, 21] = 16.68;
            pPlanetElements[1, 22] = -4.4;
            pPlanetElements[2, 0] = 293.737334;
            pPlanetElements[2, 1] = 53.17137642;
            pPlanetElements[2, 2] = 0.0003107;
            pPlanetElements[2, 3] = 0;
            pPlanetElements[2, 4] = 334.218203;
            pPlanetElements[2, 5] = 1.8407584;
            pPlanetElements[2, 6] = 0.0001299;
            pPlanetElements[2, 7] = -0.00000119;
            pPlanetElements[2, 8] = 0.0933129;
            pPlanetElements[2, 9] = 0.000092064;
            pPlanetElements[2, 10] = -0.000000077;
            pPlanetElements[2, 11] = 0;
            pPlanetElements[2, 12] = 1.850333;
            pPlanetElements[2, 13] = -0.000675;
            pPlanetElements[2, 14] = 0.0000126;
            pPlanetElements[2, 15] = 0;
            pPlanetElements[2, 16] = 48.786442;
            pPlanetElements[2, 17] = 0.7709917;
            pPlanetElements[2, 18] = -0.0000014;
            pPlanetElements[2, 19] = -0.00000533;
            pPlanetElements[2, 20] = 1.5236883;
            pPlanetElements[2, 21] = 9.36;
            pPlanetElements[2, 22] = -1.52;
            pPlanetElements[3, 0] = 238.049257;
            pPlanetElements[3, 1] = 8.434172183;
            pPlanetElements[3, 2] = 0.0003347;
            pPlanetElements[3, 3] = -0.00000165;
            pPlanetElements[3, 4] = 12.720972;
            pPlanetElements[3, 5] = 1.6099617;
            pPlanetElements[3, 6] = 0.00105627;
            pPlanetElements[3, 7] = -0.00000343;
            pPlanetElements[3, 8] = 0.04833475;
            pPlanetElements[3, 9] = 0.00016418;
            pPlanetElements[3, 10] = -0.0000004676;
            pPlanetElements[3, 11] = -0.0000000017;
            pPlanetElements[3, 12] = 1.308736;
            pPlanetElements[3, 13] = -0.0056961;
            pPlanetElements[3, 14] = 0.0000039;
            pPlanetElements[3, 15] = 0;
            pPlanetElements[3, 16] = 99.443414;
            pPlanetElements[3, 17] = 1.01053;
            pPlanetElements[3, 18] = 0.00035222;
            pPlanetElements[3, 19] = -0.00000851;
            pPlanetElements[3, 20] = 5.202561;
            pPlanetElements[3, 21] = 196.74;
            pPlanetElements[3, 22] = -9.4;
            pPlanetElements[4, 0] = 266.564377;
            pPlanetElements[4, 1] = 3.398638567;
            pPlanetElements[4, 2] = 0.0003245;
            pPlanetElements[4, 3] = -0.0000058;
            pPlanetElements[4, 4] = 91.098214;
            pPlanetElements[4, 5] = 1.9584158;
            pPlanetElements[4, 6] = 0.00082636;
            pPlanetElements[4, 7] = 0.00000461;
            pPlanetElements[4, 8] = 0.05589232;
            pPlanetElements[4, 9] = -0.0003455;
            pPlanetElements[4, 10] = -0.0000007280;
            pPlanetElements[4, 11] = 0.00000000074;
            pPlanetElements[4, 12] = 2.492519;
            pPlanetElements[4, 13] = -0.0039189;
            pPlanetElements[4, 14] = -0.00001549;
            pPlanetElements[4, 15] = 0.00000004;
            pPlanetElements[4, 16] = 112.790414;
            pPlanetElements[4, 17] = 0.8731951;
            pPlanetElements[4, 18] = -0.00015218;
            pPlanetElements[4, 19] = -0.00000531;
            pPlanetElements[4, 20] = 9.554747;
            pPlanetElements[4, 21] = 165.46;
            pPlanetElements[4, 22] = -8.88;
            pPlanetElements[5, 0] = 244.19747;
            pPlanetElements[5, 1] = 1.194065406;
            pPlanetElements[5, 2] = 0.000316;
            pPlanetElements[5, 3] = -0.0000006;
            pPlanetElements[5, 4] = 171.548692;
            pPlanetElements[5, 5] = 1.4844328;
            pPlanetElements[5, 6] = 0.0002372;
            pPlanetElements[5, 7] = -0.00000061;
            pPlanetElements[5, 8] = 0.0463444;
            pPlanetElements[5, 9] = -0.00002658;
            pPlanetElements[5, 10] = 0.00000007700;
            pPlanetElements[5, 11] = 0;
            pPlanetElements[5, 12] = 0.772464;
            pPlanetElements[5, 13] = 0.0006253;
            pPlanetElements[5, 14] = 0.0000395;
            pPlanetElements[5, 15] = 0;
            pPlanetElements[5, 16] = 73.477111;
            pPlanetElements[5, 17] = 0.4986678;
            pPlanetElements[5, 18] = 0.0013117;
            pPlanetElements[5, 19] = 0;
            pPlanetElements[5, 20] = 19.21814;
            pPlanetElements[5, 21] = 70.04;
            pPlanetElements[5, 22] = -7.19;
            pPlanetElements[6, 0] = 84.457994;
            pPlanetElements[6, 1] = 0.6107942056;
            pPlanetElements[6, 2] = 0.0003205;
            pPlanetElements[6, 3] = -0.0000006;
            pPlanetElements[6, 4] = 46.727364;
            pPlanetElements[6, 5] = 1.4245744;
            pPlanetElements[6, 6] = 0.00039082;
            pPlanetElements[6, 7] = -0.000000605;
            pPlanetElements[6, 8] = 0.00899704;
            pPlanetElements[6, 9] = 0.00000633;
            pPlanetElements[6, 10] = -0.0000000020;
            pPlanetElements[6, 11] = 0;
            pPlanetElements[6, 12] = 1.779242;
            pPlanetElements[6, 13] = -0.0095436;
            pPlanetElements[6, 14] = -0.00000910;
            pPlanetElements[6, 15] = 0;
            pPlanetElements[6, 16] = 130.681389;
            pPlanetElements[6, 17] = 1.098935;
            pPlanetElements[6, 18] = 0.00024987;
            pPlanetElements[6, 19] = -0.000004718;
            pPlanetElements[6, 20] = 30.10957;
            pPlanetElements[6, 21] = 67;
            pPlanetElements[6, 22] = -6.87;
            pPlanetElements[7, 0] = 95.3113544;
            pPlanetElements[7, 1] = 0.39803321670;
            pPlanetElements[7, 2] = 0;
            pPlanetElements[7, 3] = 0;
            pPlanetElements[7, 4] = 224.017;
            pPlanetElements[7, 5] = 0;
            pPlanetElements[7, 6] = 0;
            pPlanetElements[7, 7] = 0;
            pPlanetElements[7, 8] = 0.25515;
            pPlanetElements[7, 9] = 0;
            pPlanetElements[7, 10] = 0;
            pPlanetElements[7, 11] = 0;
            pPlanetElements[7, 12] = 17.1329;
            pPlanetElements[7, 13] = 0;
            pPlanetElements[7, 14] = 0;
            pPlanetElements[7, 15] = 0;
            pPlanetElements[7, 16] = 110.191;
            pPlanetElements[7, 17] = 0;
            pPlanetElements[7, 18] = 0;
            pPlanetElements[7, 19] = 0;
            pPlanetElements[7, 20] = 39.8151;
            pPlanetElements[7, 21] = 8.2;
            pPlanetElements[7, 22] = -1;
        }

        /// <summary>
        /// Carries a rounded seconds value of exactly 60 into the minutes, then a minute count of
        /// exactly 60 into the degrees, in that order so the first carry can trigger the second.
        /// Example: 12, 59, 60 becomes 12, 60, 0 and then 13, 0, 0; other values pass unchanged.
        /// </summary>
        void Range0to59(ref double pxs, ref int pxm, ref int pxd)
        {
            if (pxs == 60d)
            {
                pxm = pxm + 1;
                pxs = 0;
            }
            if (pxm == 60)
            {
                pxm = 0;
                pxd = pxd + 1;
            }
        }
    }
}
