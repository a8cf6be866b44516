// Stand-in for TA-Lib's .NET library (assembly TicTacTec.TA.Library), which no registry serves:
// Core with the functions the add-in calls and their Lookback functions, each written here from the
// indicator's published definition. A function computes its series over the bars 0 to endIdx and
// writes the bars from max(startIdx, lookback) on to the front of each output array; outBegIdx is
// the first of those bars and outNBElement their count. An input it can't use gives an error RetCode.
using System;
using System.Linq;

namespace TicTacTec.TA.Library
{
    public partial class Core
    {
        /// <summary>
        /// Only four codes are declared here; TA-Lib's RetCode has further members, such as
        /// AllocErr and InternalError.
        /// </summary>
        public enum RetCode { Success, BadParam, OutOfRangeStartIndex, OutOfRangeEndIndex }

        // Numbered as TA-Lib numbers its moving averages: callers pass user integers straight in.
        public enum MAType { Sma, Ema, Wma, Dema, Tema, Trima, Kama, Mama, T3 }

        // ---- shared machinery ----

        static Array[] In(params Array[] a) => a;
        static Array[] A(params Array[] a) => a;

        static RetCode Run(int s, int e, int lb, Array[] ins, Func<int, Array[]> calc, out int beg, out int nb, params Array[] outs)
        {
            beg = 0; nb = 0;
            if (s < 0) return RetCode.OutOfRangeStartIndex;
            if (e < s) return RetCode.OutOfRangeEndIndex;
            if (lb < 0 || ins.Any(a => a == null) || outs.Any(a => a == null)) return RetCode.BadParam;
            // This check is the stub's own: TA-Lib does not compare array lengths with endIdx. Too
            // short an input there ends in an index exception rather than this RetCode.
            if (ins.Any(a => a.Length <= e)) return RetCode.OutOfRangeEndIndex;
            int b = Math.Max(s, lb);
            if (b > e) return RetCode.Success;
            // The series is always computed from bar 0, so studies with memory (EMA and what
            // builds on it, KAMA, the Hilbert studies, SAR) can differ from TA-Lib once startIdx
            // is past the lookback. TA-Lib starts its computation at startIdx minus the lookback
            // instead.
            var series = calc(e + 1);
            for (int k = 0; k < outs.Length; k++) Array.Copy(series[k], b, outs[k], 0, e - b + 1);
            beg = b; nb = e - b + 1;
            return RetCode.Success;
        }

        // A series of n bars whose values start at bar 'from' (NaN before).
        static double[] Map(int n, int from, Func<int, double> f)
        {
            var y = new double[n];
            for (int t = 0; t < n; t++) y[t] = t < from ? double.NaN : f(t);
            return y;
        }

        static double Sum(double[] x, int a, int b) { double s = 0; for (int i = a; i <= b; i++) s += x[i]; return s; }
        static double Max(double[] x, int a, int b) { double m = x[a]; for (int i = a + 1; i <= b; i++) m = Math.Max(m, x[i]); return m; }
        static double Min(double[] x, int a, int b) { double m = x[a]; for (int i = a + 1; i <= b; i++) m = Math.Min(m, x[i]); return m; }
        static double Div(double a, double b) => b == 0 ? 0 : a / b;
        static double Deg(double rad) => rad * 180 / Math.PI;
        static double Variance(double[] x, int t, int p) { double m = Sum(x, t - p + 1, t) / p, v = 0; for (int i = t - p + 1; i <= t; i++) v += (x[i] - m) * (x[i] - m); return v / p; }
        static double TrueRange(double[] h, double[] l, double[] c, int t) => Math.Max(h[t], c[t - 1]) - Math.Min(l[t], c[t - 1]);

        // ---- moving averages over x, whose values start at bar f ----

        static int MaLb(MAType type, int p)
        {
            // TA-Lib replaces Int32.MinValue with the function's default period. Here any period
            // below 1 gives -1, and so BadParam.
            if (p < 1) return -1;
            // Period 1 passes for every type, so Sma, Ema and the other single-average calls
            // return a copy of the input. TA-Lib's own versions of those functions require a
            // period of at least 2 and give BadParam. No upper limit on the period is checked here
            // either.
            if (p == 1) return 0;
            switch (type)
            {
                case MAType.Sma: case MAType.Ema: case MAType.Wma: case MAType.Trima: return p - 1;
                case MAType.Dema: return 2 * (p - 1);
                case MAType.Tema: return 3 * (p - 1);
                case MAType.Kama: return p;
                case MAType.Mama: return HtLb;
                case MAType.T3: return 6 * (p - 1);
                default: return -1;
            }
        }

        static double[] Ma(MAType type, double[] x, int f, int n, int p)
        {
            if (p == 1) return Map(n, f, t => x[t]);
            switch (type)
            {
                case MAType.Sma: return SmaS(x, f, n, p);
                case MAType.Ema: return EmaS(x, f, n, p, 2.0 / (p + 1));
                case MAType.Wma: return Map(n, f + p - 1, t => { double s = 0; for (int i = 0; i < p; i++) s += (p - i) * x[t - i]; return s / (p * (p + 1) / 2.0); });
                case MAType.Dema:
                    {
                        var e1 = Ma(MAType.Ema, x, f, n, p); var e2 = Ma(MAType.Ema, e1, f + p - 1, n, p);
                        return Map(n, f + 2 * (p - 1), t => 2 * e1[t] - e2[t]);
                    }
                case MAType.Tema:
                    {
                        var e1 = Ma(MAType.Ema, x, f, n, p); var e2 = Ma(MAType.Ema, e1, f + p - 1, n, p); var e3 = Ma(MAType.Ema, e2, f + 2 * (p - 1), n, p);
                        return Map(n, f + 3 * (p - 1), t => 3 * e1[t] - 3 * e2[t] + e3[t]);
                    }
                case MAType.Trima:
                    {
                        // Triangular weights: an SMA of an SMA whose lengths add up to p + 1.
                        int p1 = (p + 1) / 2, p2 = p + 1 - p1;
                        return SmaS(SmaS(x, f, n, p1), f + p1 - 1, n, p2);
                    }
                case MAType.Kama: return KamaS(x, f, n, p);
                case MAType.Mama: return Hilbert(x, f, n, 0.5, 0.05).Mama;
                default: return T3S(x, f, n, p, 0.7);
            }
        }

        static double[] SmaS(double[] x, int f, int n, int p) => Map(n, f + p - 1, t => Sum(x, t - p + 1, t) / p);

        // Exponential average with factor k, seeded with the simple average of its first p values.
        static double[] EmaS(double[] x, int f, int n, int p, double k)
        {
            var y = Map(n, n, t => 0);
            int b = f + p - 1;
            if (b < n) y[b] = Sum(x, f, b) / p;
            for (int t = b + 1; t < n; t++) y[t] = y[t - 1] + k * (x[t] - y[t - 1]);
            return y;
        }

        // Kaufman: efficiency ratio over p bars scales the smoothing between 2/(2+1) and 2/(30+1).
        static double[] KamaS(double[] x, int f, int n, int p)
        {
            var y = Map(n, n, t => 0);
            double fast = 2.0 / 3, slow = 2.0 / 31;
            for (int t = f + p; t < n; t++)
            {
                double noise = 0;
                for (int i = t - p + 1; i <= t; i++) noise += Math.Abs(x[i] - x[i - 1]);
                double sc = Math.Pow(Div(Math.Abs(x[t] - x[t - p]), noise) * (fast - slow) + slow, 2);
                double prev = t == f + p ? x[t - 1] : y[t - 1];
                y[t] = prev + sc * (x[t] - prev);
            }
            return y;
        }

        // Tillson: the generalized DEMA applied three times, as six chained EMAs.
        static double[] T3S(double[] x, int f, int n, int p, double v)
        {
            var e = new double[7][]; e[0] = x;
            for (int k = 1; k <= 6; k++) e[k] = Ma(MAType.Ema, e[k - 1], f + (k - 1) * (p - 1), n, p);
            double c1 = -v * v * v, c2 = 3 * v * v + 3 * v * v * v, c3 = -6 * v * v - 3 * v - 3 * v * v * v, c4 = 1 + 3 * v + v * v * v + 3 * v * v;
            return Map(n, f + 6 * (p - 1), t => c1 * e[6][t] + c2 * e[5][t] + c3 * e[4][t] + c4 * e[3][t]);
        }

        // ---- Hilbert transform (Ehlers): cycle period, phasor, phase, sine, trendline, MAMA ----

        const int HtLb = 32, HtPhaseLb = 63;

        sealed class Ht
        {
            public double[] Smooth, I1, Q1, Period, SmoothPeriod, Phase, Sine, LeadSine, Trendline, Mama, Fama;
            public int[] Mode;
        }

        static Ht Hilbert(double[] x, int f, int n, double fastLimit, double slowLimit)
        {
            double[] N() => new double[n];
            var h = new Ht { Smooth = N(), I1 = N(), Q1 = N(), Period = N(), SmoothPeriod = N(), Phase = N(), Sine = N(), LeadSine = N(), Trendline = N(), Mama = N(), Fama = N(), Mode = new int[n] };
            double[] det = N(), i2 = N(), q2 = N(), re = N(), im = N(), ph = N(), it = N();
            double At(double[] a, int t, int k) => t - k >= f ? a[t - k] : 0;
            double Hil(double[] a, int t) => (0.0962 * At(a, t, 0) + 0.5769 * At(a, t, 2) - 0.5769 * At(a, t, 4) - 0.0962 * At(a, t, 6)) * (0.075 * At(h.Period, t, 1) + 0.54);
            int days = 0;
            for (int t = f; t < n; t++)
            {
                double P(int k) => x[Math.Max(f, t - k)];
                h.Smooth[t] = (4 * P(0) + 3 * P(1) + 2 * P(2) + P(3)) / 10;
                det[t] = Hil(h.Smooth, t);
                h.Q1[t] = Hil(det, t);
                h.I1[t] = At(det, t, 3);
                double jI = Hil(h.I1, t), jQ = Hil(h.Q1, t);
                i2[t] = 0.2 * (h.I1[t] - jQ) + 0.8 * At(i2, t, 1);
                q2[t] = 0.2 * (h.Q1[t] + jI) + 0.8 * At(q2, t, 1);
                re[t] = 0.2 * (i2[t] * At(i2, t, 1) + q2[t] * At(q2, t, 1)) + 0.8 * At(re, t, 1);
                im[t] = 0.2 * (i2[t] * At(q2, t, 1) - q2[t] * At(i2, t, 1)) + 0.8 * At(im, t, 1);
                double prev = At(h.Period, t, 1), per = prev;
                if (im[t] != 0 && re[t] != 0) per = 360 / Deg(Math.Atan(im[t] / re[t]));
                per = Math.Min(Math.Max(Math.Min(Math.Max(per, 0.67 * prev), 1.5 * prev), 6), 50);
                h.Period[t] = 0.2 * per + 0.8 * prev;
                double sp = h.SmoothPeriod[t] = 0.33 * h.Period[t] + 0.67 * At(h.SmoothPeriod, t, 1);

                // MAMA: the phase rate of change sets the smoothing factor between the two limits.
                ph[t] = h.I1[t] != 0 ? Deg(Math.Atan(h.Q1[t] / h.I1[t])) : At(ph, t, 1);
                double alpha = Math.Max(fastLimit / Math.Max(At(ph, t, 1) - ph[t], 1), slowLimit);
                h.Mama[t] = alpha * x[t] + (1 - alpha) * (t == f ? x[t] : h.Mama[t - 1]);
                h.Fama[t] = 0.5 * alpha * h.Mama[t] + (1 - 0.5 * alpha) * (t == f ? x[t] : h.Fama[t - 1]);

                // Dominant cycle phase from a one-cycle DFT of the smoothed price; the trendline is the
                // price averaged over that cycle.
                int dc = (int)(sp + 0.5);
                double rp = 0, ip = 0, sum = 0;
                for (int k = 0; k < dc; k++)
                {
                    double a = 2 * Math.PI * k / dc;
                    rp += Math.Sin(a) * At(h.Smooth, t, k); ip += Math.Cos(a) * At(h.Smooth, t, k); sum += P(k);
                }
                double phase = At(h.Phase, t, 1);
                if (Math.Abs(ip) > 0) phase = Deg(Math.Atan(rp / ip));
                if (Math.Abs(ip) <= 0.001) phase += 90 * Math.Sign(rp);
                phase += 90 + (sp > 0 ? 360 / sp : 0);
                if (ip < 0) phase += 180;
                if (phase > 315) phase -= 360;
                h.Phase[t] = phase;
                h.Sine[t] = Math.Sin(phase * Math.PI / 180);
                h.LeadSine[t] = Math.Sin((phase + 45) * Math.PI / 180);
                it[t] = dc > 0 ? sum / dc : x[t];
                h.Trendline[t] = t - f < 12 ? x[t] : (4 * it[t] + 3 * At(it, t, 1) + 2 * At(it, t, 2) + At(it, t, 3)) / 10;

                // Trend (1) or cycle (0) mode.
                int mode = 1;
                if (t > f && (h.Sine[t] > h.LeadSine[t]) != (h.Sine[t - 1] > h.LeadSine[t - 1])) { days = 0; mode = 0; }
                days++;
                if (days < 0.5 * sp) mode = 0;
                double dp = phase - At(h.Phase, t, 1);
                if (sp > 0 && dp > 0.67 * 360 / sp && dp < 1.5 * 360 / sp) mode = 0;
                if (Math.Abs(Div(h.Smooth[t] - h.Trendline[t], h.Trendline[t])) >= 0.015) mode = 1;
                h.Mode[t] = mode;
            }
            return h;
        }

        // ---- overlap studies ----

        public static int MovingAverageLookback(int optInTimePeriod, MAType optInMAType) => MaLb(optInMAType, optInTimePeriod);
        public static RetCode MovingAverage(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, MAType optInMAType, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, MovingAverageLookback(optInTimePeriod, optInMAType), In(inReal), n => A(Ma(optInMAType, inReal, 0, n, optInTimePeriod)), out outBegIdx, out outNBElement, outReal);

        public static int SmaLookback(int optInTimePeriod) => MaLb(MAType.Sma, optInTimePeriod);
        public static RetCode Sma(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => MovingAverage(startIdx, endIdx, inReal, optInTimePeriod, MAType.Sma, out outBegIdx, out outNBElement, outReal);

        public static int EmaLookback(int optInTimePeriod) => MaLb(MAType.Ema, optInTimePeriod);
        public static RetCode Ema(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => MovingAverage(startIdx, endIdx, inReal, optInTimePeriod, MAType.Ema, out outBegIdx, out outNBElement, outReal);

        public static int WmaLookback(int optInTimePeriod) => MaLb(MAType.Wma, optInTimePeriod);
        public static RetCode Wma(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => MovingAverage(startIdx, endIdx, inReal, optInTimePeriod, MAType.Wma, out outBegIdx, out outNBElement, outReal);

        public static int DemaLookback(int optInTimePeriod) => MaLb(MAType.Dema, optInTimePeriod);
        public static RetCode Dema(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => MovingAverage(startIdx, endIdx, inReal, optInTimePeriod, MAType.Dema, out outBegIdx, out outNBElement, outReal);

        public static int TemaLookback(int optInTimePeriod) => MaLb(MAType.Tema, optInTimePeriod);
        public static RetCode Tema(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => MovingAverage(startIdx, endIdx, inReal, optInTimePeriod, MAType.Tema, out outBegIdx, out outNBElement, outReal);

        public static int TrimaLookback(int optInTimePeriod) => MaLb(MAType.Trima, optInTimePeriod);
        public static RetCode Trima(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => MovingAverage(startIdx, endIdx, inReal, optInTimePeriod, MAType.Trima, out outBegIdx, out outNBElement, outReal);

        public static int KamaLookback(int optInTimePeriod) => MaLb(MAType.Kama, optInTimePeriod);
        public static RetCode Kama(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => MovingAverage(startIdx, endIdx, inReal, optInTimePeriod, MAType.Kama, out outBegIdx, out outNBElement, outReal);

        public static int T3Lookback(int optInTimePeriod, double optInVFactor) => optInVFactor < 0 || optInVFactor > 1 ? -1 : MaLb(MAType.T3, optInTimePeriod);
        public static RetCode T3(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, double optInVFactor, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, T3Lookback(optInTimePeriod, optInVFactor), In(inReal), n => A(optInTimePeriod == 1 ? inReal : T3S(inReal, 0, n, optInTimePeriod, optInVFactor)), out outBegIdx, out outNBElement, outReal);

        public static int MamaLookback(double optInFastLimit, double optInSlowLimit) => optInFastLimit <= 0 || optInFastLimit > 1 || optInSlowLimit <= 0 || optInSlowLimit > 1 ? -1 : HtLb;
        public static RetCode Mama(int startIdx, int endIdx, double[] inReal, double optInFastLimit, double optInSlowLimit, out int outBegIdx, out int outNBElement, double[] outMAMA, double[] outFAMA)
            => Run(startIdx, endIdx, MamaLookback(optInFastLimit, optInSlowLimit), In(inReal), n => { var h = Hilbert(inReal, 0, n, optInFastLimit, optInSlowLimit); return A(h.Mama, h.Fama); }, out outBegIdx, out outNBElement, outMAMA, outFAMA);

        // Bollinger: the middle band is the chosen average; the bands sit nbDev population standard
        // deviations of the last p values above and below it.
        public static int BbandsLookback(int optInTimePeriod, double optInNbDevUp, double optInNbDevDn, MAType optInMAType) => MaLb(optInMAType, optInTimePeriod) < 0 ? -1 : Math.Max(MaLb(optInMAType, optInTimePeriod), optInTimePeriod - 1);
        public static RetCode Bbands(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, double optInNbDevUp, double optInNbDevDn, MAType optInMAType, out int outBegIdx, out int outNBElement, double[] outRealUpperBand, double[] outRealMiddleBand, double[] outRealLowerBand)
            => Run(startIdx, endIdx, BbandsLookback(optInTimePeriod, optInNbDevUp, optInNbDevDn, optInMAType), In(inReal), n =>
            {
                int p = optInTimePeriod;
                var mid = Ma(optInMAType, inReal, 0, n, p);
                var sd = Map(n, p - 1, t => Math.Sqrt(Variance(inReal, t, p)));
                return A(Map(n, 0, t => mid[t] + optInNbDevUp * sd[t]), mid, Map(n, 0, t => mid[t] - optInNbDevDn * sd[t]));
            }, out outBegIdx, out outNBElement, outRealUpperBand, outRealMiddleBand, outRealLowerBand);

        public static int MidPointLookback(int optInTimePeriod) => optInTimePeriod < 1 ? -1 : optInTimePeriod - 1;
        public static RetCode MidPoint(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, MidPointLookback(optInTimePeriod), In(inReal), n => A(Map(n, optInTimePeriod - 1, t => (Max(inReal, t - optInTimePeriod + 1, t) + Min(inReal, t - optInTimePeriod + 1, t)) / 2)), out outBegIdx, out outNBElement, outReal);

        public static int MidPriceLookback(int optInTimePeriod) => MidPointLookback(optInTimePeriod);
        public static RetCode MidPrice(int startIdx, int endIdx, double[] inHigh, double[] inLow, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, MidPriceLookback(optInTimePeriod), In(inHigh, inLow), n => A(Map(n, optInTimePeriod - 1, t => (Max(inHigh, t - optInTimePeriod + 1, t) + Min(inLow, t - optInTimePeriod + 1, t)) / 2)), out outBegIdx, out outNBElement, outReal);

        // Parabolic SAR (Wilder). The first bar sets the side: long unless it moved down more than up.
        // A reversal puts the stop at the previous extreme point (moved by offset) and resets the
        // acceleration. With signed, SarExt's convention, stops of short positions come out negative.
        static double[] SarS(double[] h, double[] l, int n, double start, double offset, double initL, double accL, double maxL, double initS, double accS, double maxS, bool signed)
        {
            var y = Map(n, n, t => 0);
            if (n < 2) return y;
            bool lng = start != 0 ? start > 0 : !(l[0] - l[1] > h[1] - h[0] && l[0] - l[1] > 0);
            double sar = start != 0 ? Math.Abs(start) : lng ? l[0] : h[0], ep = lng ? h[0] : l[0], af = lng ? Math.Min(initL, maxL) : Math.Min(initS, maxS);
            for (int t = 1; t < n; t++)
            {
                if (lng && l[t] <= sar || !lng && h[t] >= sar)
                {
                    lng = !lng;
                    sar = lng ? Math.Min(ep, l[t]) * (1 - offset) : Math.Max(ep, h[t]) * (1 + offset);
                    ep = lng ? h[t] : l[t];
                    af = lng ? Math.Min(initL, maxL) : Math.Min(initS, maxS);
                    y[t] = signed && !lng ? -sar : sar;
                }
                else
                {
                    y[t] = signed && !lng ? -sar : sar;
                    if (lng && h[t] > ep) { ep = h[t]; af = Math.Min(af + accL, maxL); }
                    if (!lng && l[t] < ep) { ep = l[t]; af = Math.Min(af + accS, maxS); }
                }
                sar += af * (ep - sar);
                sar = lng ? Math.Min(sar, Math.Min(l[t], l[t - 1])) : Math.Max(sar, Math.Max(h[t], h[t - 1]));
            }
            return y;
        }

        public static int SarLookback(double optInAcceleration, double optInMaximum) => optInAcceleration < 0 || optInMaximum < 0 ? -1 : 1;
        public static RetCode Sar(int startIdx, int endIdx, double[] inHigh, double[] inLow, double optInAcceleration, double optInMaximum, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, SarLookback(optInAcceleration, optInMaximum), In(inHigh, inLow), n => A(SarS(inHigh, inLow, n, 0, 0, optInAcceleration, optInAcceleration, optInMaximum, optInAcceleration, optInAcceleration, optInMaximum, false)), out outBegIdx, out outNBElement, outReal);

        public static int SarExtLookback(double optInStartValue, double optInOffsetOnReverse, double optInAccelerationInitLong, double optInAccelerationLong, double optInAccelerationMaxLong, double optInAccelerationInitShort, double optInAccelerationShort, double optInAccelerationMaxShort)
            => new[] { optInOffsetOnReverse, optInAccelerationInitLong, optInAccelerationLong, optInAccelerationMaxLong, optInAccelerationInitShort, optInAccelerationShort, optInAccelerationMaxShort }.Any(v => v < 0) ? -1 : 1;
        public static RetCode SarExt(int startIdx, int endIdx, double[] inHigh, double[] inLow, double optInStartValue, double optInOffsetOnReverse, double optInAccelerationInitLong, double optInAccelerationLong, double optInAccelerationMaxLong, double optInAccelerationInitShort, double optInAccelerationShort, double optInAccelerationMaxShort, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, SarExtLookback(optInStartValue, optInOffsetOnReverse, optInAccelerationInitLong, optInAccelerationLong, optInAccelerationMaxLong, optInAccelerationInitShort, optInAccelerationShort, optInAccelerationMaxShort), In(inHigh, inLow),
                n => A(SarS(inHigh, inLow, n, optInStartValue, optInOffsetOnReverse, optInAccelerationInitLong, optInAccelerationLong, optInAccelerationMaxLong, optInAccelerationInitShort, optInAccelerationShort, optInAccelerationMaxShort, true)), out outBegIdx, out outNBElement, outReal);

        // ---- Hilbert transform studies ----

        public static int HtTrendlineLookback() => HtPhaseLb;
        public static RetCode HtTrendline(int startIdx, int endIdx, double[] inReal, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, HtPhaseLb, In(inReal), n => A(Hilbert(inReal, 0, n, 0.5, 0.05).Trendline), out outBegIdx, out outNBElement, outReal);

        /// <summary>
        /// The Hilbert lookbacks here are fixed. TA-Lib adds the unstable period set through
        /// Core.SetUnstablePeriod to the lookbacks of its EMA, KAMA, MAMA and Hilbert functions,
        /// and this stub has no such setting.
        /// </summary>
        public static int HtDcPeriodLookback() => HtLb;
        public static RetCode HtDcPeriod(int startIdx, int endIdx, double[] inReal, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, HtLb, In(inReal), n => A(Hilbert(inReal, 0, n, 0.5, 0.05).SmoothPeriod), out outBegIdx, out outNBElement, outReal);

        public static int HtDcPhaseLookback() => HtPhaseLb;
        public static RetCode HtDcPhase(int startIdx, int endIdx, double[] inReal, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, HtPhaseLb, In(inReal), n => A(Hilbert(inReal, 0, n, 0.5, 0.05).Phase), out outBegIdx, out outNBElement, outReal);

        public static int HtPhasorLookback() => HtLb;
        public static RetCode HtPhasor(int startIdx, int endIdx, double[] inReal, out int outBegIdx, out int outNBElement, double[] outInPhase, double[] outQuadrature)
            => Run(startIdx, endIdx, HtLb, In(inReal), n => { var h = Hilbert(inReal, 0, n, 0.5, 0.05); return A(h.I1, h.Q1); }, out outBegIdx, out outNBElement, outInPhase, outQuadrature);

        public static int HtSineLookback() => HtPhaseLb;
        public static RetCode HtSine(int startIdx, int endIdx, double[] inReal, out int outBegIdx, out int outNBElement, double[] outSine, double[] outLeadSine)
            => Run(startIdx, endIdx, HtPhaseLb, In(inReal), n => { var h = Hilbert(inReal, 0, n, 0.5, 0.05); return A(h.Sine, h.LeadSine); }, out outBegIdx, out outNBElement, outSine, outLeadSine);

        public static int HtTrendModeLookback() => HtPhaseLb;
        public static RetCode HtTrendMode(int startIdx, int endIdx, double[] inReal, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Run(startIdx, endIdx, HtPhaseLb, In(inReal), n => A(Hilbert(inReal, 0, n, 0.5, 0.05).Mode), out outBegIdx, out outNBElement, outInteger);
    }
}
