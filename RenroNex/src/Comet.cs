using System;
using EvroRio;

namespace RenroNex
{
    /// <summary>
    /// Computes positions of comets and minor planets from orbital elements. All internal angles
    /// are radians; inputs and outputs cross over in degrees, and right ascension leaves in hours.
    /// </summary>
    public class Comet
    {
        private readonly Calculatiions calc = new Calculatiions();
        private readonly Calendar cal = new Calendar();
        const double g2PI = 2.0d * Math.PI;

        // elements of minor planet files
        public void MinorPlanetsCalc
        (double EC,                // aPlanetEccentricity
            double IW,               // aPlanetInclination
            double OW,               // aLongitudeAscendingNode
            bool PPArg,              // false if PP holds longitude of perihelion; true if PP holds longitude of perihelion - longitude of ascending node
            double PP,               // aLongitudePerihelionOrZero
            double DH_UTC,           // pMinPlanDayUTC
            int MH,                  // pMinPlanMonthUTC
            int YH,                  // pMinPlanYearUTC
            bool QWArg,              // if true QW holds mean anomaly, otherwise mean longitude
            double QW,               // aPlanetArg
            bool BTArg,              // if true BT holds orbital period in years, otherwise mean daily motion
            double BT,               // aSemiMajorAxisOrOrbitalPeriod
            double PX,               // semi-major axis
            double DU_UTC,           // pDayUTC
            int MU,                  // pMonth
            int YU,                  // pYear
            double DB_UTC,           // pDayB
            int MB,                  // pMonthB
            int YB,                  // pYearB
            double DY_UTC,           // pDayChart
            int MN,                  // pMonthChart
            int YR,                  // pYearChart
            ref double pHelioCentricEclipLongitude,   // pLong
            ref double pHelioCentricEclipLatitude,    // pLat
            ref string pRadiusVector,                 // pRadiusVector;
            ref double pGeoCentricEclipLongitude,     // pLaConElong
            ref double pGeoCentricEclipLatitude,      // pLaConLat
            ref string pEarthDistance,                // pEarthDistance
            ref double pRA,                           // pfloatRA
            ref double pDec,                          // pfloatDec
            ref string pSolarElongation)              // pSolarElongation)
        {
            double AX = 0;
            double ND = 0;
            // temporaries
            double IN, OM = 0, AR = 0;
            double L0, S0;
            double P0, V0;
            double EP, BP;
            double RH, LG;
            double XX, YY, ZZ;
            double a, b;

            // Resolves the two conventions for PP. AX always ends up as the argument of perihelion
            // and AR as the longitude of perihelion. For example, OW = 80 with PP = 30 as an
            // argument gives AR = 110.
            if (PPArg)
            {
                AX = PP;
                AR = OW + PP;
            }
            else
            {
                AR = PP;
                AX = PP - OW;
            }

            double QP = 0;
            // When QW is a mean longitude, subtracting the longitude of perihelion gives the mean
            // anomaly.
            if (QWArg)
                QP = QW;
            else
                QP = QW - AR;

            // An orbital period in years becomes degrees per day. For example, a = 4 years gives
            // 360 / (4 × 365.2422) ≈ 0.2464 degrees per day.
            if (BTArg)
            {
                a = BT; ND = 360.0d / (a * 365.2422d);
            }
            else
                ND = BT;

            IN = calc.DegreesToRads(IW);
            a = calc.DegreesToRads(AX);
            OM = calc.DegreesToRads(OW);
            // Relem takes radians and returns inclination, perihelion and node in XX, YY and ZZ.
            // Note that YY and ZZ land in AR and OM in that order.
            Relem(DU_UTC, MU, YU, DY_UTC, MN, YR, IN, a, OM, out XX, out YY, out ZZ);

            IN = calc.RadsToDegrees(XX);
            OM = calc.RadsToDegrees(ZZ);
            AR = calc.RadsToDegrees(YY);

            // Rebuilds the longitude of perihelion from node plus argument, wrapped to 0–360. Only
            // one wrap is applied, so inputs more than one turn out are not fully reduced.
            double aLatitude = OM + AR;
            if (aLatitude > 360.0d) aLatitude -= 360.0d;
            if (aLatitude < 0.0d) aLatitude += 360.0d;

            Elosc
             (
            DY_UTC,              // pDayChart
            MN,                  // pMonthChart
            YR,                  // pYearChart
            EC,                  // aPlanetEccentricity
            QP,                  // QP
            ND,                  // ND
            PX,                  // semi-major axis
            IN,           // aPlanetInclination
            OM,                  // aLongitudeAscendingNode
            aLatitude,           // aLongitude
            DH_UTC,              // pMinPlanDayUTC
            MH,                  // pMinPlanMonthUTC
            YH,                  // pMinPlanYearUTC
            out L0,              // pHelioCentricEclipLongitude
            out S0,              // pHelioCentricEclipLatitude
            out P0,              // centric distance
            out V0,              // pEarthDistance
            out EP,              // pGeoCentricEclipLongitude
            out BP,              // pGeoCentricEclipLatitude
            out RH,              // Earth distance (second pass)
            out LG               // solarlongitude
            );
            pHelioCentricEclipLongitude = calc.RadsToDegrees(L0);
            pHelioCentricEclipLatitude = calc.RadsToDegrees(S0);
            // Rounds to six decimals for display. Convert.ToInt32 throws OverflowException above
            // about 2147 AU.
            pRadiusVector = (Convert.ToString(Convert.ToInt32(1000000.0d * P0 + 0.5) / 1000000.0d));
            pGeoCentricEclipLongitude = calc.RadsToDegrees(EP);
            pGeoCentricEclipLatitude = calc.RadsToDegrees(BP);
            pEarthDistance = (Convert.ToString(Convert.ToInt32(1000000.0d * V0 + 0.5) / 1000000.0d));

            // corrections for gravitational deflection of light
            double ELON = LG + Math.PI - EP;
            double DECOR = Math.Cos(ELON);
            double HR = Math.Sin(ELON);

            // Both corrections use the undeflected EP and BP, because EP is changed first but BP's
            // term uses only HR and BP. Math.Cos(BP) near zero, at ecliptic latitude ±90°, makes
            // the longitude term blow up.
            EP -= 9.9387e-05 * DECOR / Math.Cos(BP);
            BP -= 9.9387e-05 * HR * Math.Sin(BP);

            int aSW3 = -1;
            double aObl;
            // pSW3 = -1 selects ecliptic to equatorial in Eqcel.
            Eqcel
            (
               EP,             // pLong
               BP,             // pLat
               aSW3,           // pSW3
               DB_UTC,         // pDayB
               MB,             // pMonthB
               YB,             // pYearB
               out a,          // pLong
               out b,          // pLat
               out aObl        // nutation in longitude
            );

            Precss1
            (
               a,              // pLong
               b,              // pLat
               DY_UTC,         // pDayChart
               MN,             // pMonthChart
               YR,             // pYearChart
               DB_UTC,         // pDayB
               MB,             // pMonthB
               YB,             // pYearB
               out a,          // pRA
               out b           // pDec
            );

            pRA = calc.RadsToDegrees(a);
            pDec = calc.RadsToDegrees(b);
            // Degrees to hours: 15 degrees per hour.
            pRA = pRA / 15.0d;
            // Cosine of the sun–object angle from geocentric ecliptic coordinates. LG is the sun's
            // longitude plus π, which is why the minus sign appears.
            var aCosDelta = -Math.Cos(BP) * Math.Cos(EP - LG);

            double aSolarElongationUpperToFourDecimalPlaces = calc.RadsToDegrees(Math.Acos(aCosDelta));
            // Rounds to one decimal. For example, 47.36 becomes 47.4.
            var aElongtionStr = Convert.ToInt32(10.0d * aSolarElongationUpperToFourDecimalPlaces + 0.5d) / 10.0d;
            pSolarElongation = Convert.ToString(aElongtionStr); // 0-180 degrees
        }

        /// <summary>
        /// Elliptic orbit solver, run twice. The second pass subtracts light time AE (in days) from
        /// the elapsed time. The L0, S0, P0 and V0 outputs hold first-pass values, while EP and BP
        /// use the second pass.
        /// </summary>
        private void Elosc
        (double DY   // pDayChart
            , int MN, // chart month
              int YR, // chart year
              double EC, // aPlanetEccentricity
              double AX, // mean anomaly at epoch (degrees)
              double ND, // aMeanDailyMotion
              double PX, // semi-major axis
              double IN, // aPlanetInclination
              double OM, // LongitudeOfAscendingNode
              double PE, // aLongitude
              double DH, // MinPlanDay
              int MH, // pMinPlanMonthUTC
              int YH, // pMinPlanYearUTC
              out double L0, // pHelioCentricEclipLongitude
              out double S0, // pHelioCentricEclipLatitude
              out double P0, // helio cemtric distance
              out double V0, // Earth distance
              out double EP, // pGeoCentricEclipLongitude
              out double BP, // pGeoCentricEclipLatitude
              out double RH, // pEarthDistance
            out double LG) // sun's longitude in radians
        {
            double DD = 0, AE = 0;
            double CP = 0, GP = 0, ZR = 0, X0 = 0, AR = 0, HJ = 0;

            double TH = cal.JulianIAUDate(DH, MH, YH);
            double e = EC;
            double AA = 0;
            // The sun is computed for the chart day rounded to a whole day.
            Sun((int)Math.Round(DY), MN, YR, 0.0d, out AA, out DD);
            double TJ = cal.JulianIAUDate(DY, MN, YR);
            double R = DD;
            // LG is the sun's longitude plus 180°, i.e. Earth's heliocentric longitude.
            LG = AA + Math.PI;
            double DT = TJ - TH;
            L0 = 0; S0 = 0; P0 = 0; V0 = 0; RH = 0;
            for (int jj = 1; jj <= 2; jj++) // Add repetitive corrections
            {
                EC = e;
                // Mean anomaly in degrees at the chart date, minus light time converted with ND.
                // AE is 0 on the first pass.
                double XM = calc.DegreesToRads(AX + ND * DT - AE * ND);
                double AT, AG;
                Anomaly(XM, EC, out AT, out AG);

                // CALCULATE THE HELIOCENTRIC CO-ORDINATES :-
                CP = PX * (1.0 - EC * EC) / (1.0 + EC * Math.Cos(AT));
                double TE = AT + calc.DegreesToRads(PE) - calc.DegreesToRads(OM);
                double HK = Math.Sin(TE), CK = Math.Cos(TE);
                double HR = calc.DegreesToRads(IN), CR = Math.Cos(HR);
                HJ = HK * Math.Sin(HR);
                double HQ = HK * CR;
                double G0 = Math.Asin(HJ);
                // Atan is only a half-turn, so CK < 0 adds π to recover the quadrant.
                GP = Math.Atan(HQ / CK) + calc.DegreesToRads(OM);
                if (CK < 0.0)
                    GP += Math.PI;

                if (GP > g2PI)
                    GP -= g2PI;

                ZR = Math.Cos(G0);
                X0 = CP * ZR;
                AR = GP - LG;
                // Law of cosines between Earth (distance R) and the object's projection on the
                // ecliptic.
                RH = R * R + CP * CP - 2.0 * R * CP * ZR * Math.Cos(AR);
                RH = Math.Sqrt(RH);

                // IF REPEAT LOOP THEN COMPUTE EARTH-SATELLITE DISTANCE
                // AND CORRECTION FOR LAG (ASSUMED SPEED OF LIGHT IS 173.14 A.U./DAY)
                // ASATA = ABERRATION OF LIGHT SPEED IN AU/DAY (C x SIN(20.2")) 
                AE = RH * 0.005775518;
                if (jj == 1)
                {
                    L0 = GP;
                    S0 = Math.Asin(HJ);
                    V0 = RH;
                    P0 = CP;
                }
            }

            double HA = Math.Sin(AR);
            double CA = Math.Cos(AR);
            // Chooses the atan form by whether the object's distance projected on the ecliptic (X0)
            // is inside Earth's, so the denominator stays positive and the quadrant right.
            if (X0 < R)
            {
                EP = Math.Atan(-1.0d * X0 * HA / (R - X0 * CA)) + LG + Math.PI;
            }
            else
            {
                EP = Math.Atan((R * HA) / (X0 - R * CA)) + GP;
            }
            while (EP < 0.0d)
                EP += g2PI;
            while (EP > g2PI)
                EP -= g2PI;

            BP = Math.Atan(X0 * HJ * Math.Sin(EP - GP) / (ZR * R * HA));
        }


        /// <summary>
        /// Comet (parabolic) path. The steps are the same as MinorPlanetsCalc, but Pcomet solves
        /// the orbit from perihelion distance and perihelion time.
        /// </summary>
        public void CometCalc
        (double pIW,           // aPlanetInclination
            double pOW,          // aLongitudeAscendingNode
            double pAW,          // aLongitudePerihelion
            double pDI_UTC,      // pDate
            int pMI,           // pMonth
            int pYI,           // pYear
            double pQP,          // aArgQWDistancePerihelion
            double pDU_UTC,      // pDayUTC
            int pMU,           // pMonth
            int pYU,           // pYear
            double pDB_UTC,      // pDayB
            int pMB,           // pMonthB
            int pYB,           // pYearB
            double pDY_UTC,      // pDayChart
            int pMN,           // pMonthChart
            int pYR,           // pYearChart
                               // Results
            ref double pHeliocentricEclipticLong,        // pLong
            ref double pHeliocentricEclipticLat,         // pLat
            ref string pRadiusVector,
            ref double pGeocentricEclipticLong,      // pLaConElong
            ref double pGeocentricEclipticLat,       // pLaConLat
            ref string  pEarthCometDistanceAU,       // pEarthDistance
            ref double pRA,                          // pfloatRA
            ref double pDec,                         // pfloatDec
            ref string pSolarElongation)
        {
            // inputs
            double R1, R2, R3;
            double XX, YY, ZZ; // temporaries
            double ELON, DECOR, HR;

            // in radians
            R1 = calc.DegreesToRads(pIW);   // inclination
            R2 = calc.DegreesToRads(pAW);   // longitude of perihelion
            R3 = calc.DegreesToRads(pOW);   // longitude of ascending node
            // Relem returns inclination, perihelion and node as XX, YY, ZZ. Pcomet takes them as
            // XX, ZZ, YY, so ZZ goes to the node argument and YY to perihelion.
            Relem(pDU_UTC, pMU, pYU, pDY_UTC, pMN, pYR, R1, R2, R3, out XX, out YY, out ZZ);
            XX = calc.RadsToDegrees(XX);
            YY = calc.RadsToDegrees(YY);
            ZZ = calc.RadsToDegrees(ZZ);

            // results
            double lX, lY, lZ, lP, lV, lRH;
            double pLong;
            double pLat;
            double pObl;
            double pLaConElong;
            double pLaConLat;
            // Passed as the time of day to Pcomet, so the sun is taken at 0 h.
            pLaConElong = 0.0d;
            Pcomet(pDY_UTC,             // pDayChart
                pMN, pYR,                // pMonthChart, pYearChart
                pLaConElong,            // pUT
                XX, ZZ, YY,              // inclination, longitude of ascending node, longitude of perihelion
                pDI_UTC, pMI, pYI,       // pDate, pMonth, pYear
                pQP,                    // pArgQWDistancePerihelion

                out lX,                 // pLong
                out lY,                 // pLat
                out lP,                 // heliocentric distance
                out lV,                 // Earth distance
                out pLaConElong,        // pLaConElong
                out pLaConLat,          // pLaConLat
                out lRH,                // Earth distance (second pass)
                out lZ);                // Sun's longitude + 180
            pHeliocentricEclipticLong = calc.RadsToDegrees(lX);
            pHeliocentricEclipticLat = calc.RadsToDegrees(lY);
            pRadiusVector = Convert.ToString(Convert.ToInt32(1000000.0d * lP + 0.5) / 1000000.0d);
            pGeocentricEclipticLong = calc.RadsToDegrees(pLaConElong);
            pGeocentricEclipticLat = calc.RadsToDegrees(pLaConLat);
            pEarthCometDistanceAU = Convert.ToString(Convert.ToInt32(1000000.0d * lV + 0.5) / 1000000.0d);

            // corrections for gravitational deflection of light
            ELON = lZ + Math.PI - pLaConElong;
            DECOR = Math.Cos(ELON);
            HR = Math.Sin(ELON);
            pLaConElong = pLaConElong - 9.9387e-05 * DECOR / Math.Cos(pLaConLat);
            pLaConLat = pLaConLat - 9.9387e-05 * HR * Math.Sin(pLaConLat);

            R1 = pLaConElong;
            R2 = pLaConLat;
            int pSW3 = -1;
            Eqcel
            (
             R1,        // pLong
             R2,        // pLat
            pSW3,        // pSW3
            pDB_UTC,        // pDayB
                pMB, pYB,        // pMonthB, pYearB

               // results
               out pLong,      // pLaPlanetLongitude_EclipticSunRad
               out pLat,       // pLat
               out pObl        // nutation in longitude
            );

            R1 = pLong;
            R2 = pLat;
            Precss1
            (
               R1,         // pLong
               R2,         // pLat
               pDY_UTC,         // pDayChart
               pMN, pYR,        // pMonthChart, pYearChart
               pDB_UTC,        // pDayB
               pMB, pYB,        // pMonthB, pYearB
               out pLong,      // pLaPlanetLongitude_EclipticSunRad
               out pLat        // pLat
            );

            pLong = calc.RadsToDegrees(pLong);
            pLat = calc.RadsToDegrees(pLat);
            pRA = pLong / 15.0d;
            pDec = pLat;

            var aCosDelta = -Math.Cos(pLaConLat) * Math.Cos(pLaConElong - lZ);

            double aSolarElongationUpperToFourDecimalPlaces = calc.RadsToDegrees(Math.Acos(aCosDelta));
            var aElongtionStr = Convert.ToInt32(10.0d * aSolarElongationUpperToFourDecimalPlaces + 0.5d) / 10.0d;
            pSolarElongation = Convert.ToString(aElongtionStr); // 0-180 degrees
        }

        /// <summary>
        /// Linear precession of right ascension and declination between two dates, using mean rates
        /// at both ends. Tan(pY) diverges at the poles.
        /// </summary>
        private void Precss1
        (double pX,         // pX
            double pY,         // pY
            double pDA_UTC,     // pDayA
            int pMA,        // pMonthA
            int pYA,        // pYearA
            double pDB_UTC,     // pDayB
            int pMB,        // pMonthB
            int pYB,        // pYearB
                            // results
            out double pP,     // pP
            out double pQ      // pQ
        )
        {
            double TA = cal.JulianIAUDate(pDA_UTC, pMA, pYA);
            double TJ = cal.JulianIAUDate(pDB_UTC, pMB, pYB);
            double T0, PM, EM;
            double T, NY, Z, PJ, WA, WB, WZ, WE, WM, WL;
            T0 = TA / 36525.0d;
            T = TJ / 36525.0d;

            // calc Precession in R. A. PM and Declination EM
            NY = (TJ - TA) / 365.2425d;
            WA = 3.07234d + 0.00186d * T0;
            WZ = 20.0468d - 0.0085d * T0;
            WB = 3.07234d + 0.00186d * T;
            WE = 20.0468d - 0.0085d * T;
            WM = (WA + WB) / 2.0d;
            WL = (WZ + WE) / 2.0d;
            // 7.272205e-05 converts seconds of time to radians; the term /15 converts arcseconds
            // to seconds of time.
            PJ = (WM + WL * Math.Sin(pX) * Math.Tan(pY) / 15.0d) * 7.272205e-05d * NY;
            // 4.848137e-06 converts arcseconds to radians.
            Z = WL * Math.Cos(pX) * 4.848137e-06d * NY;
            PM = pX + PJ;
            EM = pY + Z;
            Normalise0to2PI(ref PM);

            // precess them
            pP = PM;
            pQ = EM;
        }

        private void Normalise0to2PI(ref double lX)
        {
            while (lX > g2PI)
                lX = lX - g2PI;

            while (lX < 0)
                lX = lX + g2PI;
        }

        /// <summary>
        /// Rotates by the obliquity. With pSW3 = -1, ecliptic longitude and latitude become right
        /// ascension and declination. The output names follow the other direction.
        /// </summary>
        private void Eqcel
        (double pX,             // pRA
            double pY,             // pDec
            int pSW3,            // pSW3
            double pDY_UTC,         // pDayChart
            int pMN, int pYR,        // pMonthChart, pYearChart

           // results
           out double pP,          // pLong
            out double pQ,           // pLat
            out double pDP           // nutation in longitude
         )
        {
            double OB = 0;
            Obliq(pDY_UTC, pMN, pYR, out OB, out pDP);
            double E = calc.DegreesToRads(OB);
            double SE = Math.Sin(E);
            double CE = Math.Cos(E);
            double C = Math.Cos(pY);
            double ER = Math.Sin(pY); //  PARAMETER IN radians
            // Clamps cos(lat) away from zero so tan(lat) = ER / C never divides by zero.
            if (Math.Abs(C) < 0.00000000000000000001d)
                C = 0.00000000000000000001d;

            double T = ER / C;
            double A = Math.Cos(pX);
            double B = Math.Sin(pX);
            double S = ER * CE - C * SE * B * pSW3;
            pQ = Math.Asin(S);
            double AT = B * CE + T * SE * pSW3;
            pP = Math.Atan(AT / A);
            if (A < 0)
                pP += Math.PI;

            Normalise0to2PI(ref pP);
        }

        private void Obliq
        (double pDY_UTC,    // Day required in Dynamic Time
            int pMN, int pYR,   // Month and Year required in Dynamic Time
                                // Result
            out double OB,      // Mean Obliquity (degrees) + nutation
            out double pDP      // Nutation in ecliptic longitude
        )
        {
            double D0;

            pDP = 0.0d;
            Nutat(pDY_UTC, pMN, pYR, out pDP, out D0);
            // Centuries counted from one century after the date origin of JulianIAUDate.
            double CJ = cal.JulianIAUDate(pDY_UTC, pMN, pYR) / 36525.0d - 1.0d;
            double ER = (46.815d + (0.0006d - 0.00181d * CJ) * CJ) * CJ;
            ER /= 3600.0d;
            // Mean obliquity with nutation in obliquity added, in degrees.
            OB = 23.43929167d - ER + D0;
        }

        private void Nutat
        (double pDY_UTC,   // Day required (Dynamic Time)
            int pMN, int pYR,  // Month, Year required (Dynamic Time)
                               // Results
            out double pDP,     // Nutation in ecliptic longitude in degrees
            out double pD0      // Nutation in obliquity in degrees
           )
        {

            double T, T2, E, G, NN, L, AT, AT1, W, W1;
            T = cal.JulianIAUDate(pDY_UTC, pMN, pYR) / 36525.0d;
            T2 = T * T;
            E = 100.0021358d * T;
            // Keeps only the fractional revolutions to preserve precision. Convert.ToInt32 rounds
            // rather than truncating, so NN may be negative; this still gives the same angle
            // modulo 360.
            NN = 360d * (E - Convert.ToInt32(E));
            L = 279.6967d + 0.000303d * T2 + NN;
            L = 2.0d * calc.DegreesToRads(L);
            E = 1336.855231d * T;
            NN = 360d * (E - Convert.ToInt32(E));
            G = 270.4342d - 0.001133d * T2 + NN;
            G = 2.0d * calc.DegreesToRads(G);
            E = 99.99736056d * T;
            NN = 360d * (E - Convert.ToInt32(E));
            AT = 358.4758d - 0.00015d * T2 + NN;
            AT = calc.DegreesToRads(AT);
            E = 1325.552359d * T;
            NN = 360.0d * (E - Convert.ToInt32(E));
            AT1 = 296.1046d + 0.009192d * T2 + NN;
            AT1 = calc.DegreesToRads(AT1);
            E = 5.372616667d * T;
            NN = 360.0d * (E - Convert.ToInt32(E));
            W = 259.1833d + 0.002078d * T2 - NN;
            W = calc.DegreesToRads(W);
            W1 = 2.0d * W;

            // NUTATION IN LONGITUDE IN SECONDS OF ARC
            pDP = (-17.2327d - 0.01737d * T) * Math.Sin(W);
            pDP += (-1.2729d - 0.00013d * T) * Math.Sin(L) + 0.2088d * Math.Sin(W1);
            pDP += -0.2037d * Math.Sin(G) + (0.1261d - 0.00031d * T) * Math.Sin(AT);
            pDP += 0.0675d * Math.Sin(AT1) - (0.0497d - 0.00012d * T) * Math.Sin(L + AT);
            pDP += (-0.0342d) * Math.Sin(G - W) - 0.0261d * Math.Sin(G + AT1);
            pDP += 0.0214d * Math.Sin(L - AT) - 0.0149d * Math.Sin(L - G + AT1);
            pDP += 0.0124d * Math.Sin(L - W) + 0.0114d * Math.Sin(G - AT1);

            // NUTATION IN OBLIQUITY IN SECONDS OF ARC
            pD0 = (9.21d + 0.00091d * T) * Math.Cos(W);
            pD0 += (0.5522d - 0.00029d * T) * Math.Cos(L) - 0.0904d * Math.Cos(W1);
            pD0 += 0.0884d * Math.Cos(G) + 0.0216d * Math.Cos(L + AT);
            pD0 += 0.0183d * Math.Cos(G - W) + 0.0113d * Math.Cos(G + AT1);
            pD0 += -0.0093d * Math.Cos(L - AT) - 0.0066d * Math.Cos(L - W);

            pDP /= 3600.0d;
            pD0 /= 3600.0d;
        }

        /// <summary>
        /// Parabolic orbit. Solves Barker's cubic w³ + 3w = DT by Newton iteration, to 1e-6. The
        /// second pass subtracts light time TH from elapsed time.
        /// </summary>
        private void Pcomet
        (double pDY,        // Day required (Dynamic universal time)
            int pMN, int pYR,   // Month,Year required (Dynamic universal time)
            double pUT,         // Time required (Universal Time)
            double pIN,      // Inclination of orbit to ecliptic at epoch
            double pOM,         // longitude of ascending node
            double pAR,         // longitude of perihelion
            double pDI,         // Date of epoch (Earth dynamic time)
            int pMI,        // Date of epoch (Month)
            int pYI,        // Date of epoch (Year)
            double pQP,         // Perihelion distance of comet
                                // results
            out double pL0,     // Heliocentric ecliptic long of comet
            out double pS0,     // Heliocentric ecliptic lat of comet
            out double pP0,     // Heliocentric ecliptic ditance of comet
            out double pV0,     // Earth-comet distance (first pass)
            out double pEP,     // Geocentric ecliptic long of comet
            out double pBP,     // Geocentric ecliptic lat of comet
            out double pRH,     // Earth-comet distance
            out double pLG      // Sun's geocentric longitude +180
         )
        {
            double L00 = 0;
            double GP = 0, SW = 0, ZR = 0, G0 = 0, SG = 0, HL = 0;

            // Calculate Julian Date of epoch
            double TI = cal.JulianIAUDate(pDI, pMI, pYI);
            double TP = TI;

            // Sun's position at the required date
            double AA, DD;
            double TH = 0;
            double R = 0;
            Sun((int)Math.Round(pDY), pMN, pYR, pUT, out AA, out DD);
            pLG = AA + Math.PI;
            R = DD;

            double TJ = cal.JulianIAUDate(pDY, pMN, pYR);
            pL0 = 0; pS0 = 0; pP0 = 0; pV0 = 0; pRH = 0;
            for (int jj = 1; jj <= 2; jj++) // Add repetitive corrections
            {
                // Mean anomalies
                double DT = (TJ - TH - TP) * 0.03649116d / (pQP * Math.Sqrt(pQP));
                double W = DT / 3.0d;
                double HR, GL, HK, HQ;
                do
                {
                    SW = W * W; // solve kepler's equation in 
                    GP = (SW + 3.0d) * W - DT;
                    if (Math.Abs(GP) >= 0.000001d)
                        W = (2.0 * W * SW + DT) / (3.0d * (SW + 1.0d));

                } while (Math.Abs(GP) >= 0.000001d);

                double TA = 2.0 * Math.Atan(W);
                // Parabolic radius r = q(1 + tan²(ν/2)).
                double R2 = pQP * (1.0d + SW);
                double AL = TA + calc.DegreesToRads(pAR);

                // Computation of heliocentric ecliptic co-ordinates:-
                HK = Math.Sin(AL);
                HQ = Math.Cos(AL);
                HR = calc.DegreesToRads(pIN);
                SW = HK * Math.Sin(HR); // sw is re-used as a temporary below and in GP
                GP = Math.Asin(SW); // gp is re-used (see above) but is still on range -pi/2 to +pi/2 unliked elsewhere in code
                HL = Math.Atan(HK * Math.Cos(HR) / HQ) + calc.DegreesToRads(pOM);
                ZR = Math.Cos(GP);
                if (HQ < 0)
                    HL += Math.PI;

                while (HL > g2PI)
                    HL -= g2PI;

                L00 = R2 * ZR;
                GL = HL - pLG;
                G0 = Math.Cos(GL);
                SG = Math.Sin(GL);
                pRH = Math.Sqrt(R * R + R2 * R2 - 2.0 * R * L00 * G0);
                if (jj == 1)
                {
                    pL0 = HL;
                    pS0 = GP;
                    pV0 = pRH;
                    pP0 = R2;
                }
                // 0.005775518 days per AU is the light time used on the next pass.
                TH = pRH * 0.005775518; // Lag change in Date
            }

            if (L00 < R)
            {
                pEP = Math.Atan((-L00 * SG) / (R - L00 * G0)) + pLG + Math.PI;
            }
            else
            {
                pEP = Math.Atan(R * SG / (L00 - R * G0)) + HL;
            }
            Normalise0to2PI(ref pEP);

            // geocentric latitude calculation
            double VA = L00 * SW * Math.Sin(pEP - HL) / (ZR * R * SG);
            pBP = Math.Atan(VA);
        }

        /// <summary>
        /// Precesses inclination, perihelion and node between the two dates using rate polynomials
        /// in Julian millennia (arcseconds converted to radians).
        /// </summary>
        private void Relem
        (double pDU,        // Day required (Universal Time)
            int pMU,       // Month Required (Universal Time)
            int pYU,       // Year required (Universal Time)
            double pDY,        // Day required (Dynamic time)
            int pMN,       // Month Required (Dynamic time)
            int pYR,       // Year required (Dynamic time)
            double pX,         // inclination of orbit to ecliptic
            double pY,         // longitude of perihelion point of orbit
            double pZ,         // longitude of ascending node

           //  Results
           out double pP,         // inclination of orbit to ecliptic 
            out double pQ,         // longitude of perihelion
            out double pR          // longitude of ascending node
          )
        {
            // Time component in Julian millennia
            double AB = cal.JulianIAUDate(pDU, pMU, pYU) / 365250.0d;
            double CB = cal.JulianIAUDate(pDY, pMN, pYR) / 365250.0d;
            double DB = CB - AB;
            double AC = DB * DB;
            double AD = AB * AB;
            double AE = DB * AC;

            // in radians
            // calculate constant A
            double A = (471.07d - 6.75d * AB + 0.57d * AD) * DB + (0.57d * AB - 3.37d) * AC;
            A += 0.05d * AE;
            A = calc.DegreesToRads(A / 3600.0d);

            // calculate constant P
            double P = (32869d * AB + 56d * AD - (8694d + 55d * AB) * DB + 3.0d * AC);
            P = calc.DegreesToRads(P / 3600.0d + 173.950833d);

            // calculate constant Theta
            double THETA = (50256.41d + 222.29d * AB + .26d * AD) * DB;
            THETA = THETA + (111.15d + .26d * AB) * AC + .1d * AE;
            THETA = P + calc.DegreesToRads(THETA / 3600.0d);

            // cosines and sines of inclination of orbit, obliquity of the ecliptic etc.
            double CM = Math.Cos(pX);
            double SM = Math.Sin(pX);
            double X = pZ - P;
            double SN = Math.Sin(X);
            double CN = Math.Cos(X);
            double SA = Math.Sin(A);
            double CA = Math.Cos(A);
            double SG = SM * SN;
            double CG = CA * SM * CN - SA * CM;
            double TG = Math.Atan(SG / CG);
            // Atan loses the quadrant; a negative denominator adds π.
            if (CG < 0)
                TG += Math.PI;

            CG = SM * CA - CM * SA * CN;
            SG = -SA * SN;
            double TH = Math.Atan(SG / CG);
            if (CG < 0)
                TH += Math.PI;

            double EO = pY + TH;
            Normalise0to2PI(ref EO);

            pQ = EO;
            EO = TG + THETA;
            Normalise0to2PI(ref EO);

            pR = EO;

            // Below about 10° of inclination, asin(cos) loses precision, so the sine form is used.
            if (pX < 0.175d)
            {
                pP = Math.Asin(SG / Math.Sin(TH));
            }
            else
            {
                CM = CM * CA + SM * SA * CN;
                pP = 1.570796327d - Math.Asin(CM);
            }
        }

        /// <summary>
        /// Sun's longitude (radians, 0–2π) and radius vector in AU. pUT is hours: 876600 hours make
        /// a century.
        /// </summary>
        private void Sun
        (
            int pDY,      // Day required
            int pMN,      // Month Required 
            int pYR,      // Year required
            double pUT,       // Time required
           // results
           out double pSR,    // Sun's longitude
            out double pRR     // Sun's radius vector
         )
        {
            // EQUATIONS ADAPTED FROM SMITHSONIAN ASTROPHYSICAL OBSERVATORY SPECIAL REPORT 167. Equations for Sun, page 5 
            double TA = cal.JulianIAUDate((double)pDY, pMN, pYR) / 36525.0d + (pUT) / 876600.0d;
            double TB = TA * TA;
            // double-precision replacement for Int() which is primarily defined for single-precision values
            double aIntDbl
                           = Convert.ToInt32(100.0021359d * TA);
            double aAngle = 360.0d * (100.0021359d * TA - aIntDbl);
            double ZA = 279.69668d + 0.0003025d * TB + aAngle;

            aIntDbl = Convert.ToInt32(99.99736042d * TA);
            aAngle = 360.0d * (99.99736042d * TA - aIntDbl);
            double BC = 358.47583d - (0.00015d + 0.0000033d * TA) * TB + aAngle;
            double C1 = 0.01675104d - 0.0000418d * TA - 0.000000126d * TB; // mean ellipticity of sun's orbit
            double BE = calc.DegreesToRads(BC);
            double X, CD;
            // Solves Kepler's equation for Earth's orbit. X is the true anomaly and CD the
            // eccentric anomaly.
            Anomaly(BE, C1, out X, out CD);

            double V = 62.55209472d * TA; // Perturbations:
            aIntDbl = Convert.ToInt32(V);
            aAngle = 360.0d * (V - aIntDbl);
            double BF = calc.DegreesToRads(153.23d + aAngle);

            V = 125.1041894d * TA;
            aIntDbl = Convert.ToInt32(V);
            aAngle = 360.0d * (V - aIntDbl);
            double BG = calc.DegreesToRads(216.57d + aAngle);

            V = 91.56766028d * TA;
            aIntDbl = Convert.ToInt32(V);
            aAngle = 360.0d * (V - aIntDbl);
            double BH = calc.DegreesToRads(312.69d + aAngle);

            V = 1236.853095d * TA;
            aIntDbl = Convert.ToInt32(V);
            aAngle = 360.0d * (V - aIntDbl);
            double BK = calc.DegreesToRads(350.74d - 0.00144d * TB + aAngle);

            double BL = calc.DegreesToRads(231.19d + 20.2d * TA);

            V = 183.1353208d * TA;
            aIntDbl = Convert.ToInt32(V);
            aAngle = 360.0d * (V - aIntDbl);
            double BM = calc.DegreesToRads(353.4d + aAngle);

            // correction to longitude of sun due to perturbations
            double H3 = 0.00134d * Math.Cos(BF) + 0.00154d * Math.Cos(BG) + 0.002d * Math.Cos(BH);
            H3 = H3 + 0.00179d * Math.Sin(BK) + 0.00178d * Math.Sin(BL);

            // correction to radius vector
            double BN = 5.43e-06 * Math.Sin(BF) + 0.00001575d * Math.Sin(BG);
            BN = BN + 0.00001627d * Math.Sin(BH) + 0.00003076d * Math.Cos(BK);
            BN += 9.27e-06 * Math.Sin(BM);

            // longitude of sun apparent is in radians
            pSR = X + calc.DegreesToRads(ZA - BC + H3);
            // r = a(1 − e cos E) plus the perturbation terms.
            pRR = 1.0000002d * (1.0d - C1 * Math.Cos(CD)) + BN;
            Normalise0to2PI(ref pSR);
        }

        /// <summary>
        /// Newton iteration on Kepler's equation E − e sin E = M, to 1e-6 radians, after reducing M
        /// near the range 0–2π. It diverges or throws for e ≥ 1.
        /// </summary>
        private void Anomaly
        (
         double pAM,    // mean anomaly
            double pEC,    // Planet eccentricity
                           // results
           out double pAT, // true anomaly
            out double pAE  // eccentric_anomaly
         )
        {
            // work to within a millionth of a radian

            double aInt = Convert.ToInt32(pAM / g2PI);
            double aa = pAM - g2PI * aInt; // is also the default result for ea if epsilon=0
            pAE = aa;
            double gg;
            do
            {
                gg = pAE - pEC * Math.Sin(pAE) - aa;
                if (Math.Abs(gg) >= 0.000001d)
                {
                    gg = gg / (1.0d - pEC * Math.Cos(pAE));
                    pAE = pAE - gg;
                }

            } while (Math.Abs(gg) >= 0.000001d);

            // True anomaly from tan(ν/2) = √((1+e)/(1−e)) tan(E/2).
            double I5 = Math.Sqrt((1.0d + pEC) / (1.0d - pEC)) * Math.Tan(0.5d * pAE);
            pAT = 2.0d * Math.Atan(I5);
        }
    }

}
