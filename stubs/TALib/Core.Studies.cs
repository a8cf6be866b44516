// Stand-in for TA-Lib's .NET library (TicTacTec.TA.Library): momentum, volume, volatility, price
// transform and statistic functions of Core, written from their published definitions.
using System;
using System.Linq;

namespace TicTacTec.TA.Library
{
    public partial class Core
    {
        // ---- shared series ----

        // Wilder's RSI: the first averages are plain means of the first p gains and losses, then each
        // average keeps (p - 1)/p of itself and takes 1/p of the new change.
        static double[] RsiS(double[] x, int f, int n, int p)
        {
            var y = Map(n, n, t => 0);
            double g = 0, l = 0;
            for (int t = f + 1; t < n; t++)
            {
                double d = x[t] - x[t - 1], up = Math.Max(d, 0), dn = Math.Max(-d, 0);
                if (t - f <= p) { g += up / p; l += dn / p; } else { g = (g * (p - 1) + up) / p; l = (l * (p - 1) + dn) / p; }
                if (t - f >= p) y[t] = Div(100 * g, g + l);
            }
            return y;
        }

        // Raw stochastic %K: where the close sits in the high-low range of the last p bars.
        static double[] StochK(double[] h, double[] l, double[] c, int f, int n, int p)
            => Map(n, f + p - 1, t => { double hh = Max(h, t - p + 1, t), ll = Min(l, t - p + 1, t); return Div(100 * (c[t] - ll), hh - ll); });

        // Wilder's directional movement: +DM, -DM and true range summed over the first p bars, then
        // smoothed as S - S/p + today's value. Returns +DM, -DM, TR, +DI, -DI and DX, from bar p.
        static double[][] Directional(double[] h, double[] l, double[] c, int n, int p)
        {
            double[] pdm = Map(n, n, t => 0), mdm = Map(n, n, t => 0), tr = Map(n, n, t => 0);
            double sp = 0, sm = 0, st = 0;
            for (int t = 1; t < n; t++)
            {
                double up = h[t] - h[t - 1], dn = l[t - 1] - l[t];
                double dp = up > dn && up > 0 ? up : 0, dm = dn > up && dn > 0 ? dn : 0, r = TrueRange(h, l, c, t);
                if (t <= p) { sp += dp; sm += dm; st += r; } else { sp += dp - sp / p; sm += dm - sm / p; st += r - st / p; }
                if (t >= p) { pdm[t] = sp; mdm[t] = sm; tr[t] = st; }
            }
            var pdi = Map(n, p, t => Div(100 * pdm[t], tr[t]));
            var mdi = Map(n, p, t => Div(100 * mdm[t], tr[t]));
            var dx = Map(n, p, t => Div(100 * Math.Abs(pdi[t] - mdi[t]), pdi[t] + mdi[t]));
            return new[] { pdm, mdm, tr, pdi, mdi, dx };
        }

        // ADX: the mean of the first p DX values, then Wilder-smoothed; first value at bar 2p - 1.
        static double[] AdxS(double[] h, double[] l, double[] c, int n, int p)
        {
            var dx = Directional(h, l, c, n, p)[5];
            var y = Map(n, n, t => 0);
            int b = 2 * p - 1;
            if (b < n) y[b] = Sum(dx, p, b) / p;
            for (int t = b + 1; t < n; t++) y[t] = (y[t - 1] * (p - 1) + dx[t]) / p;
            return y;
        }

        // Wilder's average true range: the mean of the first p true ranges, then smoothed.
        static double[] AtrS(double[] h, double[] l, double[] c, int n, int p)
        {
            var y = Map(n, n, t => 0);
            if (p < n) y[p] = Enumerable.Range(1, p).Sum(t => TrueRange(h, l, c, t)) / p;
            for (int t = p + 1; t < n; t++) y[t] = (y[t - 1] * (p - 1) + TrueRange(h, l, c, t)) / p;
            return y;
        }

        static double[] AdS(double[] h, double[] l, double[] c, double[] v, int n)
        {
            var y = new double[n];
            for (int t = 0; t < n; t++) y[t] = (t > 0 ? y[t - 1] : 0) + Div((c[t] - l[t]) - (h[t] - c[t]), h[t] - l[t]) * v[t];
            return y;
        }

        // Least squares line through the last p values (x = 0 for the oldest): slope and intercept.
        static double[] Regression(double[] y, int t, int p)
        {
            double sx = p * (p - 1) / 2.0, sxx = (p - 1) * p * (2 * p - 1) / 6.0, sy = 0, sxy = 0;
            for (int i = 0; i < p; i++) { sy += y[t - p + 1 + i]; sxy += i * y[t - p + 1 + i]; }
            double m = Div(p * sxy - sx * sy, p * sxx - sx * sx);
            return new[] { m, (sy - m * sx) / p };
        }

        static RetCode Linear(int s, int e, double[] x, int p, Func<double, double, double> f, out int beg, out int nb, double[] o)
            => Run(s, e, p < 2 ? -1 : p - 1, In(x), n => A(Map(n, p - 1, t => { var r = Regression(x, t, p); return f(r[0], r[1]); })), out beg, out nb, o);

        static RetCode Single(int s, int e, double[] x, int lb, Func<int, double> f, out int beg, out int nb, double[] o)
            => Run(s, e, lb, In(x), n => A(Map(n, lb, f)), out beg, out nb, o);

        static int PeriodLb(int p, int min, int lb) => p < min ? -1 : lb;

        // ---- momentum ----

        public static int RsiLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 1, optInTimePeriod);
        public static RetCode Rsi(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, RsiLookback(optInTimePeriod), In(inReal), n => A(RsiS(inReal, 0, n, optInTimePeriod)), out outBegIdx, out outNBElement, outReal);

        // Chande: sum of gains less sum of losses over the last p changes, over their total, times 100.
        public static int CmoLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 1, optInTimePeriod);
        /// <summary>
        /// Gains and losses are plain sums over the last p changes in this stub. TA-Lib's CMO
        /// instead seeds them as means of the first p changes and then smooths them the same way
        /// its RSI does, so results can differ from the second output on.
        /// </summary>
        public static RetCode Cmo(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Single(startIdx, endIdx, inReal, CmoLookback(optInTimePeriod), t =>
            {
                double up = 0, dn = 0;
                for (int i = t - optInTimePeriod + 1; i <= t; i++) { double d = inReal[i] - inReal[i - 1]; if (d > 0) up += d; else dn -= d; }
                return Div(100 * (up - dn), up + dn);
            }, out outBegIdx, out outNBElement, outReal);

        public static int StochRsiLookback(int optInTimePeriod, int optInFastK_Period, int optInFastD_Period, MAType optInFastD_MAType)
            => RsiLookback(optInTimePeriod) < 0 || optInFastK_Period < 1 || MaLb(optInFastD_MAType, optInFastD_Period) < 0 ? -1 : optInTimePeriod + optInFastK_Period - 1 + MaLb(optInFastD_MAType, optInFastD_Period);
        public static RetCode StochRsi(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, int optInFastK_Period, int optInFastD_Period, MAType optInFastD_MAType, out int outBegIdx, out int outNBElement, double[] outFastK, double[] outFastD)
            => Run(startIdx, endIdx, StochRsiLookback(optInTimePeriod, optInFastK_Period, optInFastD_Period, optInFastD_MAType), In(inReal), n =>
            {
                var rsi = RsiS(inReal, 0, n, optInTimePeriod);
                var k = StochK(rsi, rsi, rsi, optInTimePeriod, n, optInFastK_Period);
                return A(k, Ma(optInFastD_MAType, k, optInTimePeriod + optInFastK_Period - 1, n, optInFastD_Period));
            }, out outBegIdx, out outNBElement, outFastK, outFastD);

        public static int StochLookback(int optInFastK_Period, int optInSlowK_Period, MAType optInSlowK_MAType, int optInSlowD_Period, MAType optInSlowD_MAType)
            => optInFastK_Period < 1 || MaLb(optInSlowK_MAType, optInSlowK_Period) < 0 || MaLb(optInSlowD_MAType, optInSlowD_Period) < 0 ? -1 : optInFastK_Period - 1 + MaLb(optInSlowK_MAType, optInSlowK_Period) + MaLb(optInSlowD_MAType, optInSlowD_Period);
        public static RetCode Stoch(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, int optInFastK_Period, int optInSlowK_Period, MAType optInSlowK_MAType, int optInSlowD_Period, MAType optInSlowD_MAType, out int outBegIdx, out int outNBElement, double[] outSlowK, double[] outSlowD)
            => Run(startIdx, endIdx, StochLookback(optInFastK_Period, optInSlowK_Period, optInSlowK_MAType, optInSlowD_Period, optInSlowD_MAType), In(inHigh, inLow, inClose), n =>
            {
                int f = optInFastK_Period - 1;
                var k = Ma(optInSlowK_MAType, StochK(inHigh, inLow, inClose, 0, n, optInFastK_Period), f, n, optInSlowK_Period);
                return A(k, Ma(optInSlowD_MAType, k, f + MaLb(optInSlowK_MAType, optInSlowK_Period), n, optInSlowD_Period));
            }, out outBegIdx, out outNBElement, outSlowK, outSlowD);

        public static int StochFLookback(int optInFastK_Period, int optInFastD_Period, MAType optInFastD_MAType)
            => optInFastK_Period < 1 || MaLb(optInFastD_MAType, optInFastD_Period) < 0 ? -1 : optInFastK_Period - 1 + MaLb(optInFastD_MAType, optInFastD_Period);
        public static RetCode StochF(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, int optInFastK_Period, int optInFastD_Period, MAType optInFastD_MAType, out int outBegIdx, out int outNBElement, double[] outFastK, double[] outFastD)
            => Run(startIdx, endIdx, StochFLookback(optInFastK_Period, optInFastD_Period, optInFastD_MAType), In(inHigh, inLow, inClose), n =>
            {
                var k = StochK(inHigh, inLow, inClose, 0, n, optInFastK_Period);
                return A(k, Ma(optInFastD_MAType, k, optInFastK_Period - 1, n, optInFastD_Period));
            }, out outBegIdx, out outNBElement, outFastK, outFastD);

        // MACD line = fast average - slow average (the longer period is the slow one); signal = an
        // average of the MACD line; histogram = MACD - signal. As in TA-Lib, the line starts at the
        // first output less the signal's lookback, and each average is seeded its own lookback
        // before that (fast and slow take that start and n).
        static RetCode MacdRun(int s, int e, double[] x, int lb, Func<int, int, double[]> fast, Func<int, int, double[]> slow, MAType sigType, int sig, out int beg, out int nb, double[] outMacd, double[] outSignal, double[] outHist)
            => Run(s, e, lb, In(x), n =>
            {
                int from = Math.Max(s, lb) - MaLb(sigType, sig);
                double[] fa = fast(from, n), sa = slow(from, n), m = Map(n, from, t => fa[t] - sa[t]), g = Ma(sigType, m, from, n, sig);
                return A(m, g, Map(n, 0, t => m[t] - g[t]));
            }, out beg, out nb, outMacd, outSignal, outHist);

        public static int MacdLookback(int optInFastPeriod, int optInSlowPeriod, int optInSignalPeriod)
            => MacdExtLookback(optInFastPeriod, MAType.Ema, optInSlowPeriod, MAType.Ema, optInSignalPeriod, MAType.Ema);
        public static RetCode Macd(int startIdx, int endIdx, double[] inReal, int optInFastPeriod, int optInSlowPeriod, int optInSignalPeriod, out int outBegIdx, out int outNBElement, double[] outMACD, double[] outMACDSignal, double[] outMACDHist)
            => MacdExt(startIdx, endIdx, inReal, optInFastPeriod, MAType.Ema, optInSlowPeriod, MAType.Ema, optInSignalPeriod, MAType.Ema, out outBegIdx, out outNBElement, outMACD, outMACDSignal, outMACDHist);

        public static int MacdExtLookback(int optInFastPeriod, MAType optInFastMAType, int optInSlowPeriod, MAType optInSlowMAType, int optInSignalPeriod, MAType optInSignalMAType)
        {
            int f = MaLb(optInFastMAType, optInFastPeriod), s = MaLb(optInSlowMAType, optInSlowPeriod), g = MaLb(optInSignalMAType, optInSignalPeriod);
            return f < 0 || s < 0 || g < 0 ? -1 : Math.Max(f, s) + g;
        }
        public static RetCode MacdExt(int startIdx, int endIdx, double[] inReal, int optInFastPeriod, MAType optInFastMAType, int optInSlowPeriod, MAType optInSlowMAType, int optInSignalPeriod, MAType optInSignalMAType, out int outBegIdx, out int outNBElement, double[] outMACD, double[] outMACDSignal, double[] outMACDHist)
        {
            if (optInSlowPeriod < optInFastPeriod) return MacdExt(startIdx, endIdx, inReal, optInSlowPeriod, optInSlowMAType, optInFastPeriod, optInFastMAType, optInSignalPeriod, optInSignalMAType, out outBegIdx, out outNBElement, outMACD, outMACDSignal, outMACDHist);
            return MacdRun(startIdx, endIdx, inReal, MacdExtLookback(optInFastPeriod, optInFastMAType, optInSlowPeriod, optInSlowMAType, optInSignalPeriod, optInSignalMAType),
                (from, n) => Ma(optInFastMAType, inReal, from - MaLb(optInFastMAType, optInFastPeriod), n, optInFastPeriod),
                (from, n) => Ma(optInSlowMAType, inReal, from - MaLb(optInSlowMAType, optInSlowPeriod), n, optInSlowPeriod), optInSignalMAType, optInSignalPeriod,
                out outBegIdx, out outNBElement, outMACD, outMACDSignal, outMACDHist);
        }

        // MACD with the fixed 12 and 26 bar averages and Appel's fixed factors 0.15 and 0.075.
        public static int MacdFixLookback(int optInSignalPeriod) => MaLb(MAType.Ema, optInSignalPeriod) < 0 ? -1 : 25 + MaLb(MAType.Ema, optInSignalPeriod);
        public static RetCode MacdFix(int startIdx, int endIdx, double[] inReal, int optInSignalPeriod, out int outBegIdx, out int outNBElement, double[] outMACD, double[] outMACDSignal, double[] outMACDHist)
            => MacdRun(startIdx, endIdx, inReal, MacdFixLookback(optInSignalPeriod), (from, n) => EmaS(inReal, from - 11, n, 12, 0.15), (from, n) => EmaS(inReal, from - 25, n, 26, 0.075), MAType.Ema, optInSignalPeriod,
                out outBegIdx, out outNBElement, outMACD, outMACDSignal, outMACDHist);

        static RetCode PriceOsc(int s, int e, double[] x, int fast, int slow, MAType type, bool percent, out int beg, out int nb, double[] o)
        {
            int lb = MaLb(type, Math.Max(fast, slow));
            return Run(s, e, MaLb(type, Math.Min(fast, slow)) < 0 ? -1 : lb, In(x), n =>
            {
                double[] fa = Ma(type, x, 0, n, fast), sa = Ma(type, x, 0, n, slow);
                return A(Map(n, lb, t => percent ? Div(100 * (fa[t] - sa[t]), sa[t]) : fa[t] - sa[t]));
            }, out beg, out nb, o);
        }

        public static int PpoLookback(int optInFastPeriod, int optInSlowPeriod, MAType optInMAType) => MaLb(optInMAType, Math.Min(optInFastPeriod, optInSlowPeriod)) < 0 ? -1 : MaLb(optInMAType, Math.Max(optInFastPeriod, optInSlowPeriod));
        public static RetCode Ppo(int startIdx, int endIdx, double[] inReal, int optInFastPeriod, int optInSlowPeriod, MAType optInMAType, out int outBegIdx, out int outNBElement, double[] outReal)
            => PriceOsc(startIdx, endIdx, inReal, optInFastPeriod, optInSlowPeriod, optInMAType, true, out outBegIdx, out outNBElement, outReal);

        public static int ApoLookback(int optInFastPeriod, int optInSlowPeriod, MAType optInMAType) => PpoLookback(optInFastPeriod, optInSlowPeriod, optInMAType);
        public static RetCode Apo(int startIdx, int endIdx, double[] inReal, int optInFastPeriod, int optInSlowPeriod, MAType optInMAType, out int outBegIdx, out int outNBElement, double[] outReal)
            => PriceOsc(startIdx, endIdx, inReal, optInFastPeriod, optInSlowPeriod, optInMAType, false, out outBegIdx, out outNBElement, outReal);

        public static int MomLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 1, optInTimePeriod);
        public static RetCode Mom(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Single(startIdx, endIdx, inReal, MomLookback(optInTimePeriod), t => inReal[t] - inReal[t - optInTimePeriod], out outBegIdx, out outNBElement, outReal);

        public static int RocLookback(int optInTimePeriod) => MomLookback(optInTimePeriod);
        public static RetCode Roc(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Single(startIdx, endIdx, inReal, RocLookback(optInTimePeriod), t => Div(100 * (inReal[t] - inReal[t - optInTimePeriod]), inReal[t - optInTimePeriod]), out outBegIdx, out outNBElement, outReal);

        public static int RocPLookback(int optInTimePeriod) => MomLookback(optInTimePeriod);
        public static RetCode RocP(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Single(startIdx, endIdx, inReal, RocPLookback(optInTimePeriod), t => Div(inReal[t] - inReal[t - optInTimePeriod], inReal[t - optInTimePeriod]), out outBegIdx, out outNBElement, outReal);

        public static int RocRLookback(int optInTimePeriod) => MomLookback(optInTimePeriod);
        public static RetCode RocR(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Single(startIdx, endIdx, inReal, RocRLookback(optInTimePeriod), t => Div(inReal[t], inReal[t - optInTimePeriod]), out outBegIdx, out outNBElement, outReal);

        public static int RocR100Lookback(int optInTimePeriod) => MomLookback(optInTimePeriod);
        public static RetCode RocR100(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Single(startIdx, endIdx, inReal, RocR100Lookback(optInTimePeriod), t => Div(100 * inReal[t], inReal[t - optInTimePeriod]), out outBegIdx, out outNBElement, outReal);

        // TRIX: one-bar rate of change, in percent, of a triple exponential smoothing.
        public static int TrixLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 1, 3 * (optInTimePeriod - 1) + 1);
        public static RetCode Trix(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, TrixLookback(optInTimePeriod), In(inReal), n =>
            {
                int p = optInTimePeriod;
                var e3 = Ma(MAType.Ema, Ma(MAType.Ema, Ma(MAType.Ema, inReal, 0, n, p), p - 1, n, p), 2 * (p - 1), n, p);
                return A(Map(n, 3 * (p - 1) + 1, t => Div(100 * (e3[t] - e3[t - 1]), e3[t - 1])));
            }, out outBegIdx, out outNBElement, outReal);

        // CCI: typical price less its p-bar average, over 0.015 times the mean absolute deviation.
        public static int CciLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 1, optInTimePeriod - 1);
        public static RetCode Cci(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, CciLookback(optInTimePeriod), In(inHigh, inLow, inClose), n =>
            {
                int p = optInTimePeriod;
                var tp = Map(n, 0, t => (inHigh[t] + inLow[t] + inClose[t]) / 3);
                return A(Map(n, p - 1, t =>
                {
                    double m = Sum(tp, t - p + 1, t) / p, md = 0;
                    for (int i = t - p + 1; i <= t; i++) md += Math.Abs(tp[i] - m);
                    return Div(tp[t] - m, 0.015 * md / p);
                }));
            }, out outBegIdx, out outNBElement, outReal);

        public static int WillRLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 1, optInTimePeriod - 1);
        public static RetCode WillR(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, WillRLookback(optInTimePeriod), In(inHigh, inLow, inClose), n => A(Map(n, optInTimePeriod - 1, t =>
            {
                double hh = Max(inHigh, t - optInTimePeriod + 1, t), ll = Min(inLow, t - optInTimePeriod + 1, t);
                return Div(-100 * (hh - inClose[t]), hh - ll);
            })), out outBegIdx, out outNBElement, outReal);

        // Ultimate oscillator: buying pressure over true range summed over three periods, weighted
        // 4, 2 and 1 in the order given.
        public static int UltOscLookback(int optInTimePeriod1, int optInTimePeriod2, int optInTimePeriod3)
            => Math.Min(optInTimePeriod1, Math.Min(optInTimePeriod2, optInTimePeriod3)) < 1 ? -1 : Math.Max(optInTimePeriod1, Math.Max(optInTimePeriod2, optInTimePeriod3));
        public static RetCode UltOsc(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, int optInTimePeriod1, int optInTimePeriod2, int optInTimePeriod3, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, UltOscLookback(optInTimePeriod1, optInTimePeriod2, optInTimePeriod3), In(inHigh, inLow, inClose), n =>
            {
                var bp = Map(n, 1, t => inClose[t] - Math.Min(inLow[t], inClose[t - 1]));
                var tr = Map(n, 1, t => TrueRange(inHigh, inLow, inClose, t));
                double Avg(int t, int p) => Div(Sum(bp, t - p + 1, t), Sum(tr, t - p + 1, t));
                // The weights 4, 2 and 1 go to the periods in the order they are given here.
                // TA-Lib's ULTOSC first sorts the three periods from shortest to longest, so
                // weight 4 always goes to the shortest one.
                return A(Map(n, UltOscLookback(optInTimePeriod1, optInTimePeriod2, optInTimePeriod3), t => 100 * (4 * Avg(t, optInTimePeriod1) + 2 * Avg(t, optInTimePeriod2) + Avg(t, optInTimePeriod3)) / 7));
            }, out outBegIdx, out outNBElement, outReal);

        // Money flow index: typical price times volume, split by whether the typical price rose or fell.
        public static int MfiLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 1, optInTimePeriod);
        public static RetCode Mfi(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, double[] inVolume, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, MfiLookback(optInTimePeriod), In(inHigh, inLow, inClose, inVolume), n =>
            {
                var tp = Map(n, 0, t => (inHigh[t] + inLow[t] + inClose[t]) / 3);
                return A(Map(n, optInTimePeriod, t =>
                {
                    double pos = 0, neg = 0;
                    for (int i = t - optInTimePeriod + 1; i <= t; i++) { if (tp[i] > tp[i - 1]) pos += tp[i] * inVolume[i]; else if (tp[i] < tp[i - 1]) neg += tp[i] * inVolume[i]; }
                    return Div(100 * pos, pos + neg);
                }));
            }, out outBegIdx, out outNBElement, outReal);

        static RetCode Dmi(int s, int e, double[] h, double[] l, double[] c, int p, int which, out int beg, out int nb, double[] o)
            => Run(s, e, PeriodLb(p, 1, p), c == null ? In(h, l) : In(h, l, c), n => A(Directional(h, l, c ?? h, n, p)[which]), out beg, out nb, o);

        /// <summary>
        /// This stub returns a lookback of p for every p, and its sums start from the first p
        /// changes. TA-Lib's PLUS_DM and MINUS_DM return p - 1 when p is above 1 and seed from p -
        /// 1 changes. When p is 1 they return 1 and give the raw one-bar movement.
        /// </summary>
        public static int PlusDMLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 1, optInTimePeriod);
        public static RetCode PlusDM(int startIdx, int endIdx, double[] inHigh, double[] inLow, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Dmi(startIdx, endIdx, inHigh, inLow, null, optInTimePeriod, 0, out outBegIdx, out outNBElement, outReal);

        public static int MinusDMLookback(int optInTimePeriod) => PlusDMLookback(optInTimePeriod);
        public static RetCode MinusDM(int startIdx, int endIdx, double[] inHigh, double[] inLow, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Dmi(startIdx, endIdx, inHigh, inLow, null, optInTimePeriod, 1, out outBegIdx, out outNBElement, outReal);

        public static int PlusDILookback(int optInTimePeriod) => PlusDMLookback(optInTimePeriod);
        public static RetCode PlusDI(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Dmi(startIdx, endIdx, inHigh, inLow, inClose, optInTimePeriod, 3, out outBegIdx, out outNBElement, outReal);

        public static int MinusDILookback(int optInTimePeriod) => PlusDMLookback(optInTimePeriod);
        public static RetCode MinusDI(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Dmi(startIdx, endIdx, inHigh, inLow, inClose, optInTimePeriod, 4, out outBegIdx, out outNBElement, outReal);

        public static int DxLookback(int optInTimePeriod) => PlusDMLookback(optInTimePeriod);
        public static RetCode Dx(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Dmi(startIdx, endIdx, inHigh, inLow, inClose, optInTimePeriod, 5, out outBegIdx, out outNBElement, outReal);

        public static int AdxLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 1, 2 * optInTimePeriod - 1);
        public static RetCode Adx(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, AdxLookback(optInTimePeriod), In(inHigh, inLow, inClose), n => A(AdxS(inHigh, inLow, inClose, n, optInTimePeriod)), out outBegIdx, out outNBElement, outReal);

        // ADXR: the mean of today's ADX and the ADX p bars ago.
        public static int AdxrLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 1, 3 * optInTimePeriod - 1);
        /// <summary>
        /// This stub averages today's ADX with the ADX p bars earlier and uses a lookback of 3p -
        /// 1. TA-Lib's ADXR pairs today's ADX with the ADX p - 1 bars earlier, and its lookback is
        /// 3p - 2 when p is above 1.
        /// </summary>
        public static RetCode Adxr(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, AdxrLookback(optInTimePeriod), In(inHigh, inLow, inClose), n =>
            {
                var adx = AdxS(inHigh, inLow, inClose, n, optInTimePeriod);
                return A(Map(n, 3 * optInTimePeriod - 1, t => (adx[t] + adx[t - optInTimePeriod]) / 2));
            }, out outBegIdx, out outNBElement, outReal);

        // Aroon: 100 (p - bars since the highest high / lowest low of the last p + 1 bars) / p.
        static double[] AroonS(double[] x, int n, int p, int dir)
            => Map(n, p, t => { int best = t - p; for (int i = t - p; i <= t; i++) if (dir * (x[i] - x[best]) >= 0) best = i; return 100.0 * (p - (t - best)) / p; });

        public static int AroonLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 1, optInTimePeriod);
        public static RetCode Aroon(int startIdx, int endIdx, double[] inHigh, double[] inLow, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outAroonDown, double[] outAroonUp)
            => Run(startIdx, endIdx, AroonLookback(optInTimePeriod), In(inHigh, inLow), n => A(AroonS(inLow, n, optInTimePeriod, -1), AroonS(inHigh, n, optInTimePeriod, 1)), out outBegIdx, out outNBElement, outAroonDown, outAroonUp);

        public static int AroonOscLookback(int optInTimePeriod) => AroonLookback(optInTimePeriod);
        public static RetCode AroonOsc(int startIdx, int endIdx, double[] inHigh, double[] inLow, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, AroonOscLookback(optInTimePeriod), In(inHigh, inLow), n =>
            {
                double[] up = AroonS(inHigh, n, optInTimePeriod, 1), dn = AroonS(inLow, n, optInTimePeriod, -1);
                return A(Map(n, 0, t => up[t] - dn[t]));
            }, out outBegIdx, out outNBElement, outReal);

        public static int BopLookback() => 0;
        public static RetCode Bop(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, 0, In(inOpen, inHigh, inLow, inClose), n => A(Map(n, 0, t => Div(inClose[t] - inOpen[t], inHigh[t] - inLow[t]))), out outBegIdx, out outNBElement, outReal);

        // ---- volume and volatility ----

        // On-balance volume: a running total from 0 that adds the volume of an up close and takes
        // away the volume of a down close.
        public static int ObvLookback() => 0;
        public static RetCode Obv(int startIdx, int endIdx, double[] inReal, double[] inVolume, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, 0, In(inReal, inVolume), n =>
            {
                var y = new double[n];
                // The total starts at 0 on bar 0 here and runs over the whole series. TA-Lib's OBV
                // starts at startIdx with that bar's volume and adds or subtracts volume only from
                // there, so its values are offset from these.
                for (int t = 1; t < n; t++) y[t] = y[t - 1] + Math.Sign(inReal[t] - inReal[t - 1]) * inVolume[t];
                return A(y);
            }, out outBegIdx, out outNBElement, outReal);

        // Chaikin accumulation/distribution line: running total of the close location value times volume.
        public static int AdLookback() => 0;
        public static RetCode Ad(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, double[] inVolume, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, 0, In(inHigh, inLow, inClose, inVolume), n => A(AdS(inHigh, inLow, inClose, inVolume, n)), out outBegIdx, out outNBElement, outReal);

        public static int AdOscLookback(int optInFastPeriod, int optInSlowPeriod) => Math.Min(optInFastPeriod, optInSlowPeriod) < 1 ? -1 : Math.Max(optInFastPeriod, optInSlowPeriod) - 1;
        public static RetCode AdOsc(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, double[] inVolume, int optInFastPeriod, int optInSlowPeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, AdOscLookback(optInFastPeriod, optInSlowPeriod), In(inHigh, inLow, inClose, inVolume), n =>
            {
                var ad = AdS(inHigh, inLow, inClose, inVolume, n);
                double[] fa = Ma(MAType.Ema, ad, 0, n, optInFastPeriod), sa = Ma(MAType.Ema, ad, 0, n, optInSlowPeriod);
                return A(Map(n, 0, t => fa[t] - sa[t]));
            }, out outBegIdx, out outNBElement, outReal);

        public static int TrueRangeLookback() => 1;
        public static RetCode TrueRange(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, 1, In(inHigh, inLow, inClose), n => A(Map(n, 1, t => TrueRange(inHigh, inLow, inClose, t))), out outBegIdx, out outNBElement, outReal);

        public static int AtrLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 1, optInTimePeriod);
        public static RetCode Atr(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, AtrLookback(optInTimePeriod), In(inHigh, inLow, inClose), n => A(AtrS(inHigh, inLow, inClose, n, optInTimePeriod)), out outBegIdx, out outNBElement, outReal);

        public static int NatrLookback(int optInTimePeriod) => AtrLookback(optInTimePeriod);
        public static RetCode Natr(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, NatrLookback(optInTimePeriod), In(inHigh, inLow, inClose), n =>
            {
                var atr = AtrS(inHigh, inLow, inClose, n, optInTimePeriod);
                return A(Map(n, 0, t => Div(100 * atr[t], inClose[t])));
            }, out outBegIdx, out outNBElement, outReal);

        // ---- price transforms ----

        public static int AvgPriceLookback() => 0;
        public static RetCode AvgPrice(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, 0, In(inOpen, inHigh, inLow, inClose), n => A(Map(n, 0, t => (inOpen[t] + inHigh[t] + inLow[t] + inClose[t]) / 4)), out outBegIdx, out outNBElement, outReal);

        public static int MedPriceLookback() => 0;
        public static RetCode MedPrice(int startIdx, int endIdx, double[] inHigh, double[] inLow, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, 0, In(inHigh, inLow), n => A(Map(n, 0, t => (inHigh[t] + inLow[t]) / 2)), out outBegIdx, out outNBElement, outReal);

        public static int TypPriceLookback() => 0;
        public static RetCode TypPrice(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, 0, In(inHigh, inLow, inClose), n => A(Map(n, 0, t => (inHigh[t] + inLow[t] + inClose[t]) / 3)), out outBegIdx, out outNBElement, outReal);

        public static int WclPriceLookback() => 0;
        public static RetCode WclPrice(int startIdx, int endIdx, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, 0, In(inHigh, inLow, inClose), n => A(Map(n, 0, t => (inHigh[t] + inLow[t] + 2 * inClose[t]) / 4)), out outBegIdx, out outNBElement, outReal);

        // ---- statistics (population variance over the last p values) ----

        public static int StdDevLookback(int optInTimePeriod, double optInNbDev) => PeriodLb(optInTimePeriod, 1, optInTimePeriod - 1);
        public static RetCode StdDev(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, double optInNbDev, out int outBegIdx, out int outNBElement, double[] outReal)
            => Single(startIdx, endIdx, inReal, StdDevLookback(optInTimePeriod, optInNbDev), t => optInNbDev * Math.Sqrt(Variance(inReal, t, optInTimePeriod)), out outBegIdx, out outNBElement, outReal);

        public static int VarianceLookback(int optInTimePeriod, double optInNbDev) => StdDevLookback(optInTimePeriod, optInNbDev);
        public static RetCode Variance(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, double optInNbDev, out int outBegIdx, out int outNBElement, double[] outReal)
            => Single(startIdx, endIdx, inReal, VarianceLookback(optInTimePeriod, optInNbDev), t => Variance(inReal, t, optInTimePeriod), out outBegIdx, out outNBElement, outReal);

        public static int LinearRegLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 2, optInTimePeriod - 1);
        public static RetCode LinearReg(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Linear(startIdx, endIdx, inReal, optInTimePeriod, (m, b) => b + m * (optInTimePeriod - 1), out outBegIdx, out outNBElement, outReal);

        public static int LinearRegSlopeLookback(int optInTimePeriod) => LinearRegLookback(optInTimePeriod);
        public static RetCode LinearRegSlope(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Linear(startIdx, endIdx, inReal, optInTimePeriod, (m, b) => m, out outBegIdx, out outNBElement, outReal);

        public static int LinearRegInterceptLookback(int optInTimePeriod) => LinearRegLookback(optInTimePeriod);
        public static RetCode LinearRegIntercept(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Linear(startIdx, endIdx, inReal, optInTimePeriod, (m, b) => b, out outBegIdx, out outNBElement, outReal);

        public static int LinearRegAngleLookback(int optInTimePeriod) => LinearRegLookback(optInTimePeriod);
        public static RetCode LinearRegAngle(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Linear(startIdx, endIdx, inReal, optInTimePeriod, (m, b) => Deg(Math.Atan(m)), out outBegIdx, out outNBElement, outReal);

        // Time series forecast: the regression line carried one bar ahead.
        public static int TsfLookback(int optInTimePeriod) => LinearRegLookback(optInTimePeriod);
        public static RetCode Tsf(int startIdx, int endIdx, double[] inReal, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Linear(startIdx, endIdx, inReal, optInTimePeriod, (m, b) => b + m * optInTimePeriod, out outBegIdx, out outNBElement, outReal);

        // Pearson correlation of the two series over the last p bars.
        public static int CorrelLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 1, optInTimePeriod - 1);
        public static RetCode Correl(int startIdx, int endIdx, double[] inReal0, double[] inReal1, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, CorrelLookback(optInTimePeriod), In(inReal0, inReal1), n => A(Map(n, optInTimePeriod - 1, t =>
            {
                int p = optInTimePeriod;
                double mx = Sum(inReal0, t - p + 1, t) / p, my = Sum(inReal1, t - p + 1, t) / p, sxy = 0, sxx = 0, syy = 0;
                for (int i = t - p + 1; i <= t; i++) { sxy += (inReal0[i] - mx) * (inReal1[i] - my); sxx += (inReal0[i] - mx) * (inReal0[i] - mx); syy += (inReal1[i] - my) * (inReal1[i] - my); }
                return Div(sxy, Math.Sqrt(sxx * syy));
            })), out outBegIdx, out outNBElement, outReal);

        // Beta of the first series against the second: covariance of their one-bar returns over the
        // last p bars, over the variance of the second's returns.
        public static int BetaLookback(int optInTimePeriod) => PeriodLb(optInTimePeriod, 1, optInTimePeriod);
        public static RetCode Beta(int startIdx, int endIdx, double[] inReal0, double[] inReal1, int optInTimePeriod, out int outBegIdx, out int outNBElement, double[] outReal)
            => Run(startIdx, endIdx, BetaLookback(optInTimePeriod), In(inReal0, inReal1), n =>
            {
                int p = optInTimePeriod;
                double[] rx = Map(n, 1, t => Div(inReal0[t] - inReal0[t - 1], inReal0[t - 1])), ry = Map(n, 1, t => Div(inReal1[t] - inReal1[t - 1], inReal1[t - 1]));
                return A(Map(n, p, t =>
                {
                    double mx = Sum(rx, t - p + 1, t) / p, my = Sum(ry, t - p + 1, t) / p, sxy = 0, syy = 0;
                    for (int i = t - p + 1; i <= t; i++) { sxy += (rx[i] - mx) * (ry[i] - my); syy += (ry[i] - my) * (ry[i] - my); }
                    return Div(sxy, syy);
                }));
            }, out outBegIdx, out outNBElement, outReal);
    }
}
