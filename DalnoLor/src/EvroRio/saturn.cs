/*
 * Computes Saturn's apparent place and the sky positions of eight of its satellites for a UT date
 * and time, using Keplerian orbits for Earth and Saturn. CalcSaturnData passes the date and each
 * satellite's starting angle to CalcData. CalcData builds a Julian Date, solves Kepler's equation
 * for both planets, and converts heliocentric to geocentric and then equatorial coordinates. It
 * then projects each satellite's circular orbit onto the sky. Results go into the shared result
 * field, which CalculatedData exposes; until the first calculation it holds zeros and unnamed
 * satellite entries.
 */
using System;

namespace EvroRio
{
    /// <summary>
    /// Calculates planet positions.
    /// </summary>
    public class Saturn
    {
        /// <summary>
        /// SaturnData is a struct, so this returns a copy, but that copy's satdata is the same
        /// array; each CalcData call installs a new array, so an older copy keeps older results.
        /// </summary>
        public SaturnData CalculatedData { get { return result; } }

        private SaturnData result;


        public struct SaturnData
        {
            public DateTime calcDate;
            public double julianDate;
            public double RA;       // hours
            public double Dec; // degrees
            public double ringInclination; // degrees
            public double helioLongSaturn; // degrees
            public double helioLongEarth; // degrees
            public double sunSaturnEarthAngle; // degrees
            public double distAU; // AU
            public double distmiles; // miles
            public double lighTime; // minutes
            public double angSize; // arc seconds
            public double MajorRingAngularSize; // arcsecs
            public double MinorRingAngularSize; // arcsecs
            public SatelliteData[] satdata;
        }

        public struct SatelliteData
        {
            public string Satellitename;
            /// <summary>
            /// X and Y are projected offsets from the planet in units of 60330 km; X is -radius·sin
            /// U.
            /// </summary>
            public double X;
            public double Y;
            public double U;
            public double mag;
            public double orbitalRadiuskm; // kilometres
            public double orbitalPeriodDays; // days
        }

        public Saturn()
        {
            SaturnData localresult = new SaturnData();
            localresult.satdata = new SatelliteData[9];
            result = localresult;
        }

        /// <summary>
        /// Each U0 argument is a whole-degree starting angle for one satellite, counted from the
        /// Julian Date 2452640.5 used in CalcData.
        /// </summary>
        public void CalcSaturnData(int pDay, int pMonth, int pYear, int pUTHour, int pUTMin,int pMimasU0, int pEncU0, int pTethysU0, int pDioneU0,int pRheaU0,int ptitanU0,int pHypU0, int pIapU0)
        {
            result = CalcData(
                pDay,
                pMonth,
                pYear,
                pUTHour,
                pUTMin, 
                pMimasU0, pEncU0, pTethysU0, pDioneU0, pRheaU0, ptitanU0, pHypU0,  pIapU0);
        }



        SaturnData CalcData(
            int NDAY,
            int NMONTH,
            int NYEAR,
            int NHOUR,
            int NMIN,
            int pMimasU0, int pEncU0, int pTethysU0, int pDioneU0, int pRheaU0, int ptitanU0, int pHypU0,  int pIapU0
            )
        {


            double[] L = new double[11];
            double[] U = new double[11];
            double[] X = new double[11];
            double[] Y = new double[11];
            double[] M = new double[11];
            double[] PER = new double[11];
            double[] U0 = new double[11];
            double PI = 3.141592654;
            double D, E8, EP, SL, SMA, S;
            double A, B, C, AE, E, F, DE, DP, EP8, EPP, TE, W, AS, AA, R1, r;
            double LT, N, PT, T, TT;
            double DT, V;
            double VAR, VT, Z, Z0, Z1, Z2;
            double LS, RE, SY, SX, RP, LG, BG, RAS, DEC, PA, AR, PB, PC, K;
            

            // D converts degrees to radians; B and A are mean motions in radians per day (2π over
            // a period in days) for Saturn and Earth.
            D = PI / 180.0;
            B = 2.0 * PI / 10759.198807362; // Saturn;
            A = 2.0 * PI / 365.25680968800003;
            // By their use below, E8 and EP are the eccentricities of Saturn and Earth, F and S
            // their semi-major axes in AU, and EP8 the obliquity used for the
            // ecliptic-to-equatorial step.
            E8 = 0.0556155; // Saturn;
            EP = 0.016718;
            F = 1.0;
            S = 9.554747;
            EP8 = 23.43928 * D;

            // A new array on each call; only entries 0 to 7 are named and filled, so the ninth
            // keeps default values.
            result.satdata = new SatelliteData[9];
            result.satdata[0].Satellitename = "Mimas";
            result.satdata[1].Satellitename = "Enceladus";
            result.satdata[2].Satellitename = "Tethys";
            result.satdata[3].Satellitename = "Dione";
            result.satdata[4].Satellitename = "Rhea";
            result.satdata[5].Satellitename = "Titan";
            result.satdata[6].Satellitename = "Hyperion";
            result.satdata[7].Satellitename = "Iapetus";


            
            // One-based tables: PER is orbital radius in km, M the magnitude and L the period in
            // days.
            PER[1] = 185600;
            PER[2] = 238100;
            PER[3] = 294700;
            PER[4] = 377500;
            PER[5] = 527200;
            PER[6] = 1221600;
            PER[7] = 1483000;
            PER[8] = 3560100;

            M[1] = 13;
            M[2] = 11.8;
            M[3] = 10.3;
            M[4] = 10.2;
            M[5] = 9.8;
            M[6] = 8.4;
            M[7] = 14.3;
            M[8] = 11.2;

            L[1] = 0.9425049;
            L[2] = 1.3703731;
            L[3] = 1.8880926;
            L[4] = 2.7375218;
            L[5] = 4.519163;
            L[6] = 15.9669028;
            L[7] = 21.3174647;
            L[8] = 79.9208313;



            SL = 2451545;

            // By use: SMA and TT are epoch mean longitudes of Saturn and Earth, N and TE their
            // perihelion longitudes, PT Saturn's node and T its inclination.
            SMA = 49.94432 * D;
            N = 92.43194 * D;
            PT = 113.71504 * D;
            T = 2.48446 * D;    // Saturn:Incl
            TT = 100.46435 * D;
            TE = 102.94719 * D;



            U0[1] = pMimasU0 * D;
            U0[2] = pEncU0 * D;
            U0[3] = pTethysU0 * D;
            U0[4] = pDioneU0 * D;
            U0[5] = pRheaU0 * D;
            U0[6] = ptitanU0 * D;
            U0[7] = pHypU0 * D;
            U0[8] = pIapU0 * D;



            C = 1d;



            if (NYEAR < 1582 || (NYEAR == 1582 && (NMONTH < 10 || (NMONTH == 10 && NDAY < 15))))
            {
                C = 0;
            }

            // Julian Date from a civil date; C=0 before 15 October 1582 drops the Gregorian
            // century correction, so dates before then are treated as Julian calendar.
            Z = (-1) * System.Math.Floor(7 * (System.Math.Floor((NMONTH + 9) / 12.0) + NYEAR) / 4);
            // Example, 1 January 2000 at 0h: Z starts at -3500, Z2 goes 1999 then -15, Z is -3469
            // after month and day, -3484 after the correction, and 2451544.5 at the end.
            Z0 = Math.Sign(NMONTH - 9);
            Z1 = Math.Abs(NMONTH - 9);
            Z2 = System.Math.Floor(NYEAR + Z0 * System.Math.Floor(Z1 / 7));
            Z2 = (-1) * System.Math.Floor((System.Math.Floor(Z2 / 100) + 1) * 3 / 4);
            Z = Z + System.Math.Floor(275 * NMONTH / 9.0) + NDAY;
            Z = Z + C * Z2;
            Z = Z + 1721027 + 2 * C + 367 * NYEAR - 0.5;

            Z = Z + NHOUR / 24.0 + NMIN / 1440.0;
            DT = Z - SL;
            // Mean anomalies: epoch mean longitude advanced by DT days, minus perihelion
            // longitude.
            AE = A * DT + TT - TE;
            W = B * DT + SMA - N;
            AS = AE;
            R1 = W;


            // Three Newton steps on E − e·sin E = M, starting from E = M; AS is Earth's eccentric
            // anomaly and R1 is Saturn's.
            for (int i = 1; i <= 3; ++i)
            {
                AS = AS - ((AS - EP * Math.Sin(AS) - AE) / (1 - EP * Math.Cos(AS)));
                R1 = R1 - ((R1 - E8 * System.Math.Sin(R1) - W) / (1 - E8 * System.Math.Cos(R1)));
            }
            // Eccentric to true anomaly via tan(v/2) = √((1+e)/(1−e))·tan(E/2); atan gives −π to
            // π, so negatives move into 0 to 2π.
            AS = 2 * Math.Atan(System.Math.Sqrt((1 + EP) / (1 - EP)) * System.Math.Tan(AS / 2));
            if (AS < 0) AS = 2 * PI + AS;
            R1 = 2 * Math.Atan(System.Math.Sqrt((1 + E8) / (1 - E8)) * System.Math.Tan(R1 / 2));
            if (R1 < 0) R1 = 2 * PI + R1;
            // One subtraction of 2π suffices, since each true anomaly is below 2π and TE and N are
            // below 2π too.
            AA = AS + TE;
            if (AA > 2 * PI) AA = AA - 2 * PI;

            LS = R1 + N;
            if (LS > 2 * PI) LS = LS - 2 * PI;

            RE = F * (1 - EP * EP) / (1 + EP * System.Math.Cos(AS));
            r = S * (1 - E8 * E8) / (1 + E8 * System.Math.Cos(R1));
            // AE now becomes the Earth–Saturn distance by the law of cosines, ignoring Saturn's
            // latitude.
            AE = System.Math.Sqrt(Math.Pow(RE, 2) + Math.Pow(r, 2) - 2 * RE * r * System.Math.Cos(AA - LS));
            // The law of sines gives the sine of the Sun–Saturn–Earth angle; atan(x/√(1−x²)) is
            // arcsin.
            A = RE * System.Math.Sin(AA - LS) / AE;
            A = Math.Atan(A / System.Math.Sqrt(1 - A * A));
            // The AE/173.83 days subtracted here equal about AE·8.28 minutes, the same scale as
            // lighTime.
            LT = Z - 2452640.5 - (AE / 173.83);
            // W becomes the phase angle plus Saturn's mean minus true anomaly, a common offset for
            // every satellite.
            W = A + W - R1;
            for (int i = 1; i <= 8; ++i)
            {
                U[i] = U0[i] + LT * 2 * PI / L[i] + W;
                // Keeps the fractional turn: 7 rad is 1.114 turns, giving about 0.72 rad; −1 rad
                // gives 0.841 turns, about 5.28 rad.
                U[i] = (U[i] / (2 * PI) - System.Math.Floor(U[i] / (2 * PI))) * 2 * PI;
            }


            // E is heliocentric latitude: arcsin of sin(LS−PT)·sin T.
            B = System.Math.Sin(LS - PT) * System.Math.Sin(T);
            E = System.Math.Atan(B / System.Math.Sqrt(1 - B * B));
            SY = System.Math.Sin(LS - PT) * System.Math.Cos(T);
            SX = System.Math.Cos(LS - PT);
            F = System.Math.Atan(SY / SX);
            // A full-circle atan: SY>0 with SX<0 adds π, both negative adds π, and SY<0 with SX>0
            // adds 2π. LG and RAS use the same pattern.
            if (SY * SX < 0) F = F + PI;
            if (SY < 0) F = F + PI;
            F = F + PT;
            RP = r * System.Math.Cos(E);
            SY = RE * System.Math.Sin(F - AA);
            SX = RP - RE * System.Math.Cos(F - AA);
            // Geocentric ecliptic longitude from Saturn's ecliptic-projected distance RP and
            // Earth's longitude AA.
            LG = System.Math.Atan(SY / SX);
            if (SY * SX < 0) LG = LG + PI;
            if (SY < 0) LG = LG + PI;
            LG = LG + F;
            BG = RP * System.Math.Tan(E) * System.Math.Sin(LG - F);
            BG = System.Math.Atan(BG / (RE * System.Math.Sin(F - AA)));
            SY = System.Math.Sin(LG) * System.Math.Cos(EP8) - System.Math.Tan(BG) * System.Math.Sin(EP8);
            SX = System.Math.Cos(LG);
            // Ecliptic to equatorial: RAS from sin λ·cos ε − tan β·sin ε over cos λ, then DEC as
            // an arcsin.
            RAS = System.Math.Atan(SY / SX);
            if (SY * SX < 0) RAS = RAS + PI;
            if (SY < 0) RAS = RAS + PI;
            DP = System.Math.Sin(BG) * System.Math.Cos(EP8);
            DP = DP + System.Math.Cos(BG) * System.Math.Sin(EP8) * System.Math.Sin(LG);
            DEC = System.Math.Atan(DP / System.Math.Sqrt(1 - DP * DP));
            PA = 6.489999999999995 * D;
            AS = 40.27 * D;
            DE = PI / 2 - DEC;
            AR = RAS;
            // EPP is the dot product of Saturn's direction (colatitude DE, right ascension AR)
            // with a fixed direction of polar angle PA and azimuth AS.
            EPP = System.Math.Sin(PA) * System.Math.Cos(AS) * System.Math.Sin(DE) * System.Math.Cos(AR);
            EPP = EPP + (System.Math.Sin(PA) * System.Math.Sin(AS) * System.Math.Sin(DE)) * System.Math.Sin(AR);
            EPP = EPP + (System.Math.Cos(PA) * System.Math.Cos(DE));
            EPP = System.Math.Atan(System.Math.Sqrt(1 - Math.Pow(EPP, 2)) / EPP);

            // atan(√(1−c²)/c) yields θ when c>0 and θ−π when c<0. Both branches therefore give
            // π/2−θ; for example, c = 0.5 gives 30°.
            if (EPP > 0)
            {
                EPP = PI / 2 - EPP;
            }
            else
            {
                EPP = (-1) * (PI / 2) - EPP;
            }


            // A second fixed direction (PB, PC), handled alike to give DP for the eighth
            // satellite.
            PB = 14.400000000000006 * D;
            PC = 42.68 * PI / 24;
            DP = System.Math.Sin(PB) * System.Math.Cos(PC) * System.Math.Sin(DE) * System.Math.Cos(AR);
            DP = DP + System.Math.Sin(PB) * System.Math.Sin(PC) * System.Math.Sin(DE) * System.Math.Sin(AR);
            DP = DP + (Math.Cos(PB) * System.Math.Cos(DE));
            DP = System.Math.Atan(System.Math.Sqrt(1 - Math.Pow(DP, 2)) / DP);

            if (DP > 0)
            {
                DP = PI / 2 - DP;
            }
            else
            {
                DP = (-1) * (PI / 2) - DP;
            }

            // K is the scalar triple product of Saturn's direction with both fixed directions; DT
            // is reused as −arcsin K.
            K = System.Math.Sin(DE) * System.Math.Cos(AR) * System.Math.Sin(PA) * System.Math.Sin(AS) * System.Math.Cos(PB);
            K = K - (System.Math.Sin(DE) * System.Math.Cos(AR) * Math.Sin(PB)) * System.Math.Sin(PC) * System.Math.Cos(PA);
            K = K + (System.Math.Sin(DE) * System.Math.Sin(AR) * Math.Sin(PB)) * System.Math.Cos(PC) * System.Math.Cos(PA);
            K = K - (System.Math.Sin(DE) * System.Math.Sin(AR) * Math.Sin(PA) * System.Math.Cos(AS) * System.Math.Cos(PB));
            K = K + System.Math.Cos(DE) * System.Math.Sin(PA) * Math.Cos(AS) * System.Math.Sin(PB) * System.Math.Sin(PC);
            K = K - (System.Math.Cos(DE) * System.Math.Sin(PB) * Math.Cos(PC) * System.Math.Sin(PA) * System.Math.Sin(AS));
            DT = (-1) * System.Math.Atan(K / System.Math.Sqrt(1 - Math.Pow(K, 2)));

            // Satellites 1 to 7 share one plane, with Y foreshortened by sin EPP.
            for (int i = 1; i <= 7; ++i)
            {
                X[i] = (-1) * PER[i] * System.Math.Sin(U[i]) / 60330;
                Y[i] = PER[i] * System.Math.Cos(U[i]) * System.Math.Sin(EPP) / 60330;
            }


            V = (-1) * PER[8] * System.Math.Sin(U[8]) / 60330;
            VT = PER[8] * System.Math.Cos(U[8]) * System.Math.Sin(DP) / 60330;

            // The eighth satellite's offsets are rotated by DT.
            X[8] = V * System.Math.Cos(DT) + VT * System.Math.Sin(DT);
            Y[8] = (-1) * V * System.Math.Sin(DT) + VT * System.Math.Cos(DT);
            for (int i = 1; i <= 8; ++i)
            {
                result.satdata[i - 1].X = X[i];
                result.satdata[i - 1].Y = Y[i];
                result.satdata[i - 1].U = U[i] / D;

                
            }

            // Arcseconds for a size spanning 165.6″ at 1 AU; for example, AE = 9 gives about
            // 18.4″.
            VAR = 2 * System.Math.Atan(System.Math.Tan(165.6 * D / 7200) / AE) * 3600 / D;
            result.julianDate = Z;
            result.RA = (RAS * 24) / (2 * PI);
            result.Dec = DEC / D;
            result.ringInclination = (-1) *EPP / D;
            result.helioLongSaturn = LS / D;
            result.helioLongEarth = AA / D;
            result.sunSaturnEarthAngle = A / D;
            // AE written as text and parsed back, both with the invariant culture, so the decimal
            // separator does not follow the current culture.
            result.distAU =Convert.ToDouble(AE.ToString(System.Globalization.CultureInfo.InvariantCulture), System.Globalization.CultureInfo.InvariantCulture);
            result.distmiles = AE * 92955887.6;
            result.lighTime = AE * 8.28;
            result.angSize = VAR;
            result.MajorRingAngularSize = (136500 * VAR) / 60330;
            // The minor axis is the major axis times |sin EPP|; for example, EPP = 20° gives about
            // 0.34 of it.
            result.MinorRingAngularSize = Math.Abs((136500 * VAR * Math.Sin(EPP)) / 60330);


            for (int i = 1; i <= 8; ++i)
            {
                result.satdata[i-1].mag = M[i];
                result.satdata[i - 1].orbitalRadiuskm = PER[i];
                result.satdata[i - 1].orbitalPeriodDays = L[i];
            }



            return result;
        }
    }
}
