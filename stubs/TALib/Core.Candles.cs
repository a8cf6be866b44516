// Stand-in for TA-Lib's .NET library (TicTacTec.TA.Library): the candlestick pattern functions of
// Core, each written from the pattern's common description. Output per bar: 100 for a bullish
// pattern (or one without a direction), -100 for a bearish one, 0 for none; the value sits on the
// pattern's last candle.
//
// One rule set serves every pattern. Each candle is measured against the 10 bars before it:
//   long body        body > average body          short body   body < average body
//   doji             body <= 10% of the average high-low range
//   very short shadow  < 10% of the average range  short shadow  < 25% of the average range
//   long shadow      longer than the body and not short; very long: also longer than twice the body
//   near / equal     prices within 20% / 5% of the average range
//   rising / falling the close before the candle is above / below the close five bars earlier
using System;

namespace TicTacTec.TA.Library
{
    public partial class Core
    {
        const int CandleAvgPeriod = 10;

        sealed class K
        {
            readonly double[] o, h, l, c;
            public K(double[] o, double[] h, double[] l, double[] c) { this.o = o; this.h = h; this.l = l; this.c = c; }
            public double O(int i) => o[i];
            public double H(int i) => h[i];
            public double L(int i) => l[i];
            public double C(int i) => c[i];
            public double Body(int i) => Math.Abs(c[i] - o[i]);
            public double Top(int i) => Math.Max(o[i], c[i]);
            public double Bot(int i) => Math.Min(o[i], c[i]);
            public double UpSh(int i) => h[i] - Top(i);
            public double LoSh(int i) => Bot(i) - l[i];
            public int Color(int i) => Math.Sign(c[i] - o[i]);
            public bool White(int i) => c[i] > o[i];
            public bool Black(int i) => c[i] < o[i];
            public int Sign(int i) => c[i] >= o[i] ? 100 : -100;
            double Avg(int i, Func<int, double> f) { double s = 0; for (int j = i - CandleAvgPeriod; j < i; j++) s += f(j); return s / CandleAvgPeriod; }
            public double AvgRange(int i) => Avg(i, j => h[j] - l[j]);
            public bool Long(int i) => Body(i) > Avg(i, Body);
            public bool Short(int i) => Body(i) < Avg(i, Body);
            public bool Doji(int i) => Body(i) <= 0.1 * AvgRange(i);
            public bool VeryShortSh(double s, int i) => s < 0.1 * AvgRange(i);
            /// <summary>
            /// TA-Lib judges a short shadow against the 10-bar average shadow length, which is both
            /// shadows summed and then halved. Here it is judged against a quarter of the average
            /// high-low range.
            /// </summary>
            public bool ShortSh(double s, int i) => s < 0.25 * AvgRange(i);
            /// <summary>
            /// TA-Lib's long and very long shadows compare only with this candle's body, as longer
            /// than it or longer than twice it. The added test that the shadow is not short belongs
            /// to this stub alone.
            /// </summary>
            public bool LongSh(double s, int i) => s > Body(i) && !ShortSh(s, i);
            public bool VeryLongSh(double s, int i) => s > 2 * Body(i) && !ShortSh(s, i);
            public bool Marubozu(int i) => Long(i) && VeryShortSh(UpSh(i), i) && VeryShortSh(LoSh(i), i);
            /// <summary>
            /// Near and Equal average the range over 10 bars here, while TA-Lib averages their
            /// ranges over the 5 bars before the candle.
            /// </summary>
            public bool Near(double a, double b, int i) => Math.Abs(a - b) <= 0.2 * AvgRange(i);
            public bool Equal(double a, double b, int i) => Math.Abs(a - b) <= 0.05 * AvgRange(i);
            public bool Rising(int i) => c[i - 1] > c[i - 6];
            public bool Falling(int i) => c[i - 1] < c[i - 6];
            public bool InBody(double v, int i) => v > Bot(i) && v < Top(i);
            // A gap between the real bodies of a and b in direction dir (1 up, -1 down).
            public bool BodyGap(int dir, int a, int b) => dir > 0 ? Bot(b) > Top(a) : dir < 0 && Top(b) < Bot(a);
            // v lies inside that gap.
            public bool InGap(int dir, int a, int b, double v) => dir > 0 ? v > Top(a) && v < Bot(b) : v < Bot(a) && v > Top(b);
        }

        /// <summary>
        /// Every lookback here is the 10-bar average plus the pattern's extra candles. TA-Lib works
        /// each one out from the settings and prior bars the pattern really uses, so some differ:
        /// CDLENGULFING averages nothing and has lookback 2 in TA-Lib but 11 here, and CDLHIKKAKE
        /// has 5 there but 12 here.
        /// </summary>
        static int CandleLb(int candles) => CandleAvgPeriod + candles - 1;
        static int CandleLb(int candles, double penetration) => penetration < 0 ? -1 : CandleLb(candles);

        static RetCode Candle(int s, int e, double[] o, double[] h, double[] l, double[] c, int lb, Func<K, int, int> pattern, out int beg, out int nb, int[] outInteger)
            => Run(s, e, lb, In(o, h, l, c), n =>
            {
                var k = new K(o, h, l, c);
                var r = new int[n];
                for (int i = lb; i < n; i++) r[i] = pattern(k, i);
                return A(r);
            }, out beg, out nb, outInteger);

        // ---- one candle ----

        public static int CdlBeltHoldLookback() => CandleLb(1);
        public static RetCode CdlBeltHold(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlBeltHoldLookback(), (k, i) =>
                !k.Long(i) ? 0 : k.White(i) && k.VeryShortSh(k.LoSh(i), i) ? 100 : k.Black(i) && k.VeryShortSh(k.UpSh(i), i) ? -100 : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlClosingMarubozuLookback() => CandleLb(1);
        public static RetCode CdlClosingMarubozu(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlClosingMarubozuLookback(), (k, i) =>
                !k.Long(i) ? 0 : k.White(i) && k.VeryShortSh(k.UpSh(i), i) ? 100 : k.Black(i) && k.VeryShortSh(k.LoSh(i), i) ? -100 : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlDojiLookback() => CandleLb(1);
        public static RetCode CdlDoji(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlDojiLookback(), (k, i) => k.Doji(i) ? 100 : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlDragonflyDojiLookback() => CandleLb(1);
        /// <summary>
        /// TA-Lib asks only that the lower shadow not be very short, meaning at least 10% of the
        /// average range. Here it must also pass LongSh, which needs at least 25%. With an average
        /// range of 2.0 and a lower shadow of 0.3, TA-Lib reports a dragonfly and this code gives
        /// 0.
        /// </summary>
        public static RetCode CdlDragonflyDoji(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlDragonflyDojiLookback(), (k, i) =>
                k.Doji(i) && k.VeryShortSh(k.UpSh(i), i) && k.LongSh(k.LoSh(i), i) ? 100 : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlGravestoneDojiLookback() => CandleLb(1);
        /// <summary>
        /// Mirrors the dragonfly case: TA-Lib needs the upper shadow only to be not very short,
        /// while this code needs it to pass LongSh.
        /// </summary>
        public static RetCode CdlGravestoneDoji(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlGravestoneDojiLookback(), (k, i) =>
                k.Doji(i) && k.VeryShortSh(k.LoSh(i), i) && k.LongSh(k.UpSh(i), i) ? 100 : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlLongLeggedDojiLookback() => CandleLb(1);
        /// <summary>
        /// Both shadows must be long here, while TA-Lib's long-legged doji needs only one long
        /// shadow. A doji with one long leg and one short leg scores 100 there and 0 here.
        /// </summary>
        public static RetCode CdlLongLeggedDoji(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlLongLeggedDojiLookback(), (k, i) =>
                k.Doji(i) && k.LongSh(k.UpSh(i), i) && k.LongSh(k.LoSh(i), i) ? 100 : 0, out outBegIdx, out outNBElement, outInteger);

        // Rickshaw man: a long-legged doji whose body sits near the middle of the range.
        public static int CdlRickshawManLookback() => CandleLb(1);
        public static RetCode CdlRickshawMan(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlRickshawManLookback(), (k, i) =>
                k.Doji(i) && k.LongSh(k.UpSh(i), i) && k.LongSh(k.LoSh(i), i) && k.Near((k.Top(i) + k.Bot(i)) / 2, (k.H(i) + k.L(i)) / 2, i) ? 100 : 0, out outBegIdx, out outNBElement, outInteger);

        // Takuri: a dragonfly doji whose lower shadow is longer than the average range.
        public static int CdlTakuriLookback() => CandleLb(1);
        public static RetCode CdlTakuri(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlTakuriLookback(), (k, i) =>
                k.Doji(i) && k.VeryShortSh(k.UpSh(i), i) && k.LoSh(i) > k.AvgRange(i) ? 100 : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlHammerLookback() => CandleLb(1);
        /// <summary>
        /// The Falling test stands where TA-Lib instead requires the body to lie at or near the
        /// previous candle's low. TA-Lib makes no five-bar trend test.
        /// </summary>
        public static RetCode CdlHammer(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlHammerLookback(), (k, i) =>
                k.Short(i) && k.VeryLongSh(k.LoSh(i), i) && k.VeryShortSh(k.UpSh(i), i) && k.Falling(i) ? 100 : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlHangingManLookback() => CandleLb(1);
        /// <summary>
        /// TA-Lib asks instead that the body lie at or near the previous candle's high, not that
        /// closes be rising.
        /// </summary>
        public static RetCode CdlHangingMan(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlHangingManLookback(), (k, i) =>
                k.Short(i) && k.VeryLongSh(k.LoSh(i), i) && k.VeryShortSh(k.UpSh(i), i) && k.Rising(i) ? -100 : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlInvertedHammerLookback() => CandleLb(1);
        /// <summary>
        /// TA-Lib requires the body to gap down from the previous candle's body rather than a
        /// Falling test.
        /// </summary>
        public static RetCode CdlInvertedHammer(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlInvertedHammerLookback(), (k, i) =>
                k.Short(i) && k.VeryLongSh(k.UpSh(i), i) && k.VeryShortSh(k.LoSh(i), i) && k.Falling(i) ? 100 : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlShootingStarLookback() => CandleLb(1);
        /// <summary>
        /// TA-Lib requires a gap up from the previous candle's body in place of the Rising test.
        /// </summary>
        public static RetCode CdlShootingStar(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlShootingStarLookback(), (k, i) =>
                k.Short(i) && k.VeryLongSh(k.UpSh(i), i) && k.VeryShortSh(k.LoSh(i), i) && k.Rising(i) ? -100 : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlHignWaveLookback() => CandleLb(1);
        public static RetCode CdlHignWave(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlHignWaveLookback(), (k, i) =>
                k.Short(i) && k.VeryLongSh(k.UpSh(i), i) && k.VeryLongSh(k.LoSh(i), i) ? k.Sign(i) : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlLongLineLookback() => CandleLb(1);
        public static RetCode CdlLongLine(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlLongLineLookback(), (k, i) =>
                k.Long(i) && k.ShortSh(k.UpSh(i), i) && k.ShortSh(k.LoSh(i), i) ? k.Sign(i) : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlShortLineLookback() => CandleLb(1);
        public static RetCode CdlShortLine(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlShortLineLookback(), (k, i) =>
                k.Short(i) && k.ShortSh(k.UpSh(i), i) && k.ShortSh(k.LoSh(i), i) ? k.Sign(i) : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlMarubozuLookback() => CandleLb(1);
        public static RetCode CdlMarubozu(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlMarubozuLookback(), (k, i) => k.Marubozu(i) ? k.Sign(i) : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlSpinningTopLookback() => CandleLb(1);
        public static RetCode CdlSpinningTop(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlSpinningTopLookback(), (k, i) =>
                k.Short(i) && k.UpSh(i) > k.Body(i) && k.LoSh(i) > k.Body(i) ? k.Sign(i) : 0, out outBegIdx, out outNBElement, outInteger);

        // ---- two candles (a, then i) ----

        public static int CdlCounterAttackLookback() => CandleLb(2);
        public static RetCode CdlCounterAttack(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlCounterAttackLookback(), (k, i) =>
            {
                int a = i - 1;
                return k.Color(a) != 0 && k.Color(i) == -k.Color(a) && k.Long(a) && k.Long(i) && k.Equal(k.C(i), k.C(a), i) ? 100 * k.Color(i) : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int CdlDarkCloudCoverLookback(double optInPenetration) => CandleLb(2, optInPenetration);
        public static RetCode CdlDarkCloudCover(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, double optInPenetration, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlDarkCloudCoverLookback(optInPenetration), (k, i) =>
            {
                int a = i - 1;
                return k.White(a) && k.Long(a) && k.Black(i) && k.O(i) > k.H(a) && k.C(i) < k.C(a) - optInPenetration * k.Body(a) && k.C(i) > k.O(a) ? -100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int CdlPiercingLookback() => CandleLb(2);
        public static RetCode CdlPiercing(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlPiercingLookback(), (k, i) =>
            {
                int a = i - 1;
                return k.Black(a) && k.Long(a) && k.White(i) && k.Long(i) && k.O(i) < k.L(a) && k.C(i) > k.C(a) + k.Body(a) / 2 && k.C(i) < k.O(a) ? 100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int CdlDojiStarLookback() => CandleLb(2);
        public static RetCode CdlDojiStar(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlDojiStarLookback(), (k, i) =>
            {
                int a = i - 1;
                return k.Long(a) && k.Doji(i) && k.BodyGap(k.Color(a), a, i) ? -100 * k.Color(a) : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int CdlEngulfingLookback() => CandleLb(2);
        public static RetCode CdlEngulfing(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlEngulfingLookback(), (k, i) =>
            {
                int a = i - 1;
                return k.Color(a) != 0 && k.Color(i) == -k.Color(a) && k.Top(i) >= k.Top(a) && k.Bot(i) <= k.Bot(a) && k.Body(i) > k.Body(a) ? 100 * k.Color(i) : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        static int Harami(K k, int i, bool cross)
        {
            int a = i - 1;
            return k.Color(a) != 0 && k.Long(a) && (cross ? k.Doji(i) : k.Short(i)) && k.Top(i) <= k.Top(a) && k.Bot(i) >= k.Bot(a) ? -100 * k.Color(a) : 0;
        }

        public static int CdlHaramiLookback() => CandleLb(2);
        public static RetCode CdlHarami(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlHaramiLookback(), (k, i) => Harami(k, i, false), out outBegIdx, out outNBElement, outInteger);

        public static int CdlHaramiCrossLookback() => CandleLb(2);
        public static RetCode CdlHaramiCross(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlHaramiCrossLookback(), (k, i) => Harami(k, i, true), out outBegIdx, out outNBElement, outInteger);

        public static int CdlHomingPigeonLookback() => CandleLb(2);
        public static RetCode CdlHomingPigeon(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlHomingPigeonLookback(), (k, i) =>
            {
                int a = i - 1;
                return k.Black(a) && k.Long(a) && k.Black(i) && k.Short(i) && k.O(i) < k.O(a) && k.C(i) > k.C(a) ? 100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        // In-neck, on-neck and thrusting: a white candle opening below a long black one's low and
        // closing at its low (on-neck), just at its close (in-neck), or into its lower half (thrusting).
        static int Neck(K k, int i, Func<K, int, int, bool> close)
        {
            int a = i - 1;
            return k.Black(a) && k.Long(a) && k.White(i) && k.O(i) < k.L(a) && close(k, a, i) ? -100 : 0;
        }

        public static int CdlInNeckLookback() => CandleLb(2);
        public static RetCode CdlInNeck(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlInNeckLookback(), (k, i) => Neck(k, i, (q, a, b) => q.C(b) >= q.C(a) && q.Equal(q.C(b), q.C(a), b)), out outBegIdx, out outNBElement, outInteger);

        public static int CdlOnNeckLookback() => CandleLb(2);
        public static RetCode CdlOnNeck(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlOnNeckLookback(), (k, i) => Neck(k, i, (q, a, b) => q.Equal(q.C(b), q.L(a), b)), out outBegIdx, out outNBElement, outInteger);

        public static int CdlThrustingLookback() => CandleLb(2);
        public static RetCode CdlThrusting(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlThrustingLookback(), (k, i) =>
                Neck(k, i, (q, a, b) => q.C(b) > q.C(a) && !q.Equal(q.C(b), q.C(a), b) && q.C(b) <= q.C(a) + q.Body(a) / 2), out outBegIdx, out outNBElement, outInteger);

        static int Kicking(K k, int i, bool byLength)
        {
            int a = i - 1;
            if (!k.Marubozu(a) || !k.Marubozu(i) || k.Color(i) != -k.Color(a)) return 0;
            bool gap = k.Color(i) > 0 ? k.L(i) > k.H(a) : k.H(i) < k.L(a);
            return !gap ? 0 : 100 * (byLength && k.Body(a) > k.Body(i) ? k.Color(a) : k.Color(i));
        }

        public static int CdlKickingLookback() => CandleLb(2);
        public static RetCode CdlKicking(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlKickingLookback(), (k, i) => Kicking(k, i, false), out outBegIdx, out outNBElement, outInteger);

        public static int CdlKickingByLengthLookback() => CandleLb(2);
        public static RetCode CdlKickingByLength(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlKickingByLengthLookback(), (k, i) => Kicking(k, i, true), out outBegIdx, out outNBElement, outInteger);

        public static int CdlMatchingLowLookback() => CandleLb(2);
        public static RetCode CdlMatchingLow(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlMatchingLowLookback(), (k, i) =>
                k.Black(i - 1) && k.Black(i) && k.Equal(k.C(i), k.C(i - 1), i) ? 100 : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlSeperatingLinesLookback() => CandleLb(2);
        public static RetCode CdlSeperatingLines(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlSeperatingLinesLookback(), (k, i) =>
            {
                int a = i - 1, d = k.Color(i);
                return d != 0 && k.Color(a) == -d && k.Equal(k.O(i), k.O(a), i) && k.Long(i) && k.VeryShortSh(d > 0 ? k.LoSh(i) : k.UpSh(i), i) ? 100 * d : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        // ---- three candles (a, b, then i) ----

        public static int Cdl2CrowsLookback() => CandleLb(3);
        public static RetCode Cdl2Crows(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, Cdl2CrowsLookback(), (k, i) =>
            {
                int a = i - 2, b = i - 1;
                return k.White(a) && k.Long(a) && k.Black(b) && k.BodyGap(1, a, b) && k.Black(i) && k.InBody(k.O(i), b) && k.InBody(k.C(i), a) ? -100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int CdlUpsideGap2CrowsLookback() => CandleLb(3);
        public static RetCode CdlUpsideGap2Crows(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlUpsideGap2CrowsLookback(), (k, i) =>
            {
                int a = i - 2, b = i - 1;
                return k.White(a) && k.Long(a) && k.Black(b) && k.Short(b) && k.BodyGap(1, a, b) && k.Black(i) && k.O(i) > k.O(b) && k.C(i) < k.C(b) && k.C(i) > k.C(a) ? -100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        // Three black crows (dir -1) or white soldiers (dir 1): three candles of one colour, each
        // opening inside the previous body and closing further on, near its extreme.
        static bool ThreeSoldiers(K k, int i, int dir)
        {
            for (int j = i - 2; j <= i; j++)
            {
                if (k.Color(j) != dir || k.Short(j) || !k.VeryShortSh(dir > 0 ? k.UpSh(j) : k.LoSh(j), j)) return false;
                if (j > i - 2 && !(k.InBody(k.O(j), j - 1) && dir * (k.C(j) - k.C(j - 1)) > 0)) return false;
            }
            return true;
        }

        public static int Cdl3BlackCrowsLookback() => CandleLb(3);
        /// <summary>
        /// Rising(i - 2) stands where TA-Lib asks for a white candle just before the first crow,
        /// with the first crow closing under that candle's high.
        /// </summary>
        public static RetCode Cdl3BlackCrows(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, Cdl3BlackCrowsLookback(), (k, i) => ThreeSoldiers(k, i, -1) && k.Rising(i - 2) ? -100 : 0, out outBegIdx, out outNBElement, outInteger);

        public static int Cdl3WhiteSoldiersLookback() => CandleLb(3);
        public static RetCode Cdl3WhiteSoldiers(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, Cdl3WhiteSoldiersLookback(), (k, i) => ThreeSoldiers(k, i, 1) ? 100 : 0, out outBegIdx, out outNBElement, outInteger);

        public static int CdlIdentical3CrowsLookback() => CandleLb(3);
        public static RetCode CdlIdentical3Crows(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlIdentical3CrowsLookback(), (k, i) =>
            {
                int a = i - 2, b = i - 1;
                return k.Black(a) && k.Black(b) && k.Black(i) && k.C(a) > k.C(b) && k.C(b) > k.C(i) && k.Equal(k.O(b), k.C(a), b) && k.Equal(k.O(i), k.C(b), i)
                    && k.VeryShortSh(k.LoSh(a), a) && k.VeryShortSh(k.LoSh(b), b) && k.VeryShortSh(k.LoSh(i), i) ? -100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        // Three inside up/down: a harami confirmed by a third candle closing beyond the first's open.
        public static int Cdl3InsideLookback() => CandleLb(3);
        public static RetCode Cdl3Inside(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, Cdl3InsideLookback(), (k, i) =>
            {
                int a = i - 2, h = Harami(k, i - 1, false);
                return h != 0 && k.Color(i) * 100 == h && h * (k.C(i) - k.O(a)) > 0 ? h : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        // Three outside up/down: an engulfing pair confirmed by a third candle closing further on.
        public static int Cdl3OutsideLookback() => CandleLb(3);
        public static RetCode Cdl3Outside(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, Cdl3OutsideLookback(), (k, i) =>
            {
                int a = i - 2, b = i - 1, d = k.Color(b);
                return d != 0 && k.Color(a) == -d && k.Top(b) >= k.Top(a) && k.Bot(b) <= k.Bot(a) && k.Body(b) > k.Body(a) && d * (k.C(i) - k.C(b)) > 0 ? 100 * d : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int Cdl3StarsInSouthLookback() => CandleLb(3);
        public static RetCode Cdl3StarsInSouth(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, Cdl3StarsInSouthLookback(), (k, i) =>
            {
                int a = i - 2, b = i - 1;
                return k.Black(a) && k.Long(a) && k.LongSh(k.LoSh(a), a) && k.Black(b) && k.Body(b) < k.Body(a) && k.InBody(k.O(b), a) && k.L(b) > k.L(a)
                    && k.Black(i) && k.Short(i) && k.VeryShortSh(k.UpSh(i), i) && k.VeryShortSh(k.LoSh(i), i) && k.H(i) <= k.H(b) && k.L(i) >= k.L(b) ? 100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int CdlAdvanceBlockLookback() => CandleLb(3);
        public static RetCode CdlAdvanceBlock(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlAdvanceBlockLookback(), (k, i) =>
            {
                int a = i - 2, b = i - 1;
                bool rising = k.White(a) && k.White(b) && k.White(i) && k.Long(a) && k.C(b) > k.C(a) && k.C(i) > k.C(b) && k.InBody(k.O(b), a) && k.InBody(k.O(i), b);
                bool weakening = k.Body(i) < k.Body(b) && k.Body(b) < k.Body(a) || k.LongSh(k.UpSh(i), i);
                return rising && weakening ? -100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int CdlStalledPatternLookback() => CandleLb(3);
        public static RetCode CdlStalledPattern(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlStalledPatternLookback(), (k, i) =>
            {
                int a = i - 2, b = i - 1;
                return k.White(a) && k.White(b) && k.White(i) && k.Long(a) && k.Long(b) && k.Short(i) && k.C(b) > k.C(a) && k.C(i) > k.C(b)
                    && k.InBody(k.O(b), a) && k.VeryShortSh(k.UpSh(b), b) && k.Near(k.O(i), k.C(b), i) ? -100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        // Morning/evening (doji) star: a long candle, a small one gapping away from it, and a candle
        // of the other colour closing well (penetration times the first body) into the first body.
        static int Star(K k, int i, double penetration, bool doji)
        {
            int a = i - 2, b = i - 1, d = k.Color(a);
            return d != 0 && k.Long(a) && (doji ? k.Doji(b) : k.Short(b)) && k.BodyGap(d, a, b) && k.Color(i) == -d && d * (k.C(a) - k.C(i)) > penetration * k.Body(a) ? -100 * d : 0;
        }

        public static int CdlMorningStarLookback(double optInPenetration) => CandleLb(3, optInPenetration);
        public static RetCode CdlMorningStar(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, double optInPenetration, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlMorningStarLookback(optInPenetration), (k, i) => Math.Max(Star(k, i, optInPenetration, false), 0), out outBegIdx, out outNBElement, outInteger);

        public static int CdlMorningDojiStarLookback(double optInPenetration) => CandleLb(3, optInPenetration);
        public static RetCode CdlMorningDojiStar(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, double optInPenetration, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlMorningDojiStarLookback(optInPenetration), (k, i) => Math.Max(Star(k, i, optInPenetration, true), 0), out outBegIdx, out outNBElement, outInteger);

        public static int CdlEveningStarLookback(double optInPenetration) => CandleLb(3, optInPenetration);
        public static RetCode CdlEveningStar(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, double optInPenetration, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlEveningStarLookback(optInPenetration), (k, i) => Math.Min(Star(k, i, optInPenetration, false), 0), out outBegIdx, out outNBElement, outInteger);

        public static int CdlEveningDojiStarLookback(double optInPenetration) => CandleLb(3, optInPenetration);
        public static RetCode CdlEveningDojiStar(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, double optInPenetration, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlEveningDojiStarLookback(optInPenetration), (k, i) => Math.Min(Star(k, i, optInPenetration, true), 0), out outBegIdx, out outNBElement, outInteger);

        // Abandoned baby: as a doji star, with the doji's shadows gapping away from both neighbours.
        public static int CdlAbandonedBabyLookback(double optInPenetration) => CandleLb(3, optInPenetration);
        public static RetCode CdlAbandonedBaby(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, double optInPenetration, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlAbandonedBabyLookback(optInPenetration), (k, i) =>
            {
                int a = i - 2, b = i - 1, d = k.Color(a);
                bool gaps = d > 0 ? k.L(b) > k.H(a) && k.H(i) < k.L(b) : k.H(b) < k.L(a) && k.L(i) > k.H(b);
                return gaps ? Star(k, i, optInPenetration, true) : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int CdlGapSideSideWhiteLookback() => CandleLb(3);
        public static RetCode CdlGapSideSideWhite(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlGapSideSideWhiteLookback(), (k, i) =>
            {
                int a = i - 2, b = i - 1;
                if (!k.White(b) || !k.White(i) || !k.Near(k.Body(i), k.Body(b), i) || !k.Near(k.O(i), k.O(b), i)) return 0;
                return k.BodyGap(1, a, b) && k.BodyGap(1, a, i) ? 100 : k.BodyGap(-1, a, b) && k.BodyGap(-1, a, i) ? -100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        // Hikkake: an inside bar, then a bar breaking out of it on one side (a false breakout that
        // points the other way).
        public static int CdlHikkakeLookback() => CandleLb(3);
        /// <summary>
        /// Only the pattern bar is marked here. TA-Lib also marks a confirmation, 200 or -200, on a
        /// bar within the next three whose close passes the inside bar's high or low.
        /// </summary>
        public static RetCode CdlHikkake(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlHikkakeLookback(), (k, i) =>
            {
                int a = i - 2, b = i - 1;
                if (!(k.H(b) < k.H(a) && k.L(b) > k.L(a))) return 0;
                return k.H(i) < k.H(b) && k.L(i) < k.L(b) ? 100 : k.H(i) > k.H(b) && k.L(i) > k.L(b) ? -100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int CdlStickSandwhichLookback() => CandleLb(3);
        public static RetCode CdlStickSandwhich(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlStickSandwhichLookback(), (k, i) =>
            {
                int a = i - 2, b = i - 1;
                return k.Black(a) && k.White(b) && k.L(b) > k.C(a) && k.Black(i) && k.Equal(k.C(i), k.C(a), i) ? 100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        // Upside/downside tasuki gap: two candles gapping in the trend, then one of the other colour
        // opening in the second body and closing inside the gap.
        public static int CdlTasukiGapLookback() => CandleLb(3);
        public static RetCode CdlTasukiGap(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlTasukiGapLookback(), (k, i) =>
            {
                int a = i - 2, b = i - 1, d = k.Color(a);
                return d != 0 && k.Color(b) == d && k.BodyGap(d, a, b) && k.Color(i) == -d && k.InBody(k.O(i), b) && k.InGap(d, a, b, k.C(i)) && k.Near(k.Body(b), k.Body(i), i) ? 100 * d : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        // Upside/downside gap three methods: as the tasuki gap, but the third candle closes the gap.
        public static int CdlXSideGap3MethodsLookback() => CandleLb(3);
        public static RetCode CdlXSideGap3Methods(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlXSideGap3MethodsLookback(), (k, i) =>
            {
                int a = i - 2, b = i - 1, d = k.Color(a);
                return d != 0 && k.Color(b) == d && k.BodyGap(d, a, b) && k.Color(i) == -d && k.InBody(k.O(i), b) && k.InBody(k.C(i), a) ? 100 * d : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int CdlTristarLookback() => CandleLb(3);
        public static RetCode CdlTristar(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlTristarLookback(), (k, i) =>
            {
                int a = i - 2, b = i - 1;
                if (!k.Doji(a) || !k.Doji(b) || !k.Doji(i)) return 0;
                return k.Bot(b) > k.Top(a) && k.Bot(b) > k.Top(i) ? -100 : k.Top(b) < k.Bot(a) && k.Top(b) < k.Bot(i) ? 100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int CdlUnique3RiverLookback() => CandleLb(3);
        public static RetCode CdlUnique3River(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlUnique3RiverLookback(), (k, i) =>
            {
                int a = i - 2, b = i - 1;
                return k.Black(a) && k.Long(a) && k.Black(b) && k.O(b) <= k.O(a) && k.C(b) > k.C(a) && k.L(b) < k.L(a)
                    && k.White(i) && k.Short(i) && k.C(i) < k.C(b) && k.O(i) > k.L(b) ? 100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        // ---- four and five candles ----

        // Three line strike: three candles of one colour closing further on each time, struck by a
        // fourth of the other colour that opens beyond the third close and closes beyond the first open.
        public static int Cdl3LineStrikeLookback() => CandleLb(4);
        public static RetCode Cdl3LineStrike(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, Cdl3LineStrikeLookback(), (k, i) =>
            {
                int a = i - 3, b = i - 2, c = i - 1, d = k.Color(a);
                return d != 0 && k.Color(b) == d && k.Color(c) == d && k.Color(i) == -d && d * (k.C(b) - k.C(a)) > 0 && d * (k.C(c) - k.C(b)) > 0
                    && d * (k.O(i) - k.C(c)) > 0 && d * (k.O(a) - k.C(i)) > 0 ? 100 * d : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int CdlConcealBabysWallLookback() => CandleLb(4);
        public static RetCode CdlConcealBabysWall(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlConcealBabysWallLookback(), (k, i) =>
            {
                int a = i - 3, b = i - 2, c = i - 1;
                return k.Black(a) && k.Black(b) && k.Black(c) && k.Black(i) && k.Marubozu(a) && k.Marubozu(b)
                    && k.O(c) < k.C(b) && k.H(c) > k.C(b) && k.H(i) > k.H(c) && k.L(i) < k.L(c) ? 100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        // Modified hikkake: two nested inside bars, the first closing near its low (or high), then a
        // breakout bar.
        public static int CdlHikkakeModLookback() => CandleLb(4);
        /// <summary>
        /// As with CdlHikkake, TA-Lib also writes 200 or -200 on a confirming bar within the three
        /// bars after the pattern, while this code gives only 100, -100 or 0.
        /// </summary>
        public static RetCode CdlHikkakeMod(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlHikkakeModLookback(), (k, i) =>
            {
                int a = i - 3, b = i - 2, c = i - 1;
                if (!(k.H(b) < k.H(a) && k.L(b) > k.L(a) && k.H(c) < k.H(b) && k.L(c) > k.L(b))) return 0;
                if (k.H(i) < k.H(c) && k.L(i) < k.L(c) && k.Near(k.C(b), k.L(b), b)) return 100;
                return k.H(i) > k.H(c) && k.L(i) > k.L(c) && k.Near(k.C(b), k.H(b), b) ? -100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int CdlBreakawayLookback() => CandleLb(5);
        public static RetCode CdlBreakaway(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlBreakawayLookback(), (k, i) =>
            {
                int a = i - 4, b = i - 3, c = i - 2, e = i - 1, d = k.Color(a);
                return d != 0 && k.Long(a) && k.Color(b) == d && k.BodyGap(d, a, b) && d * (k.H(c) - k.H(b)) > 0 && d * (k.L(c) - k.L(b)) > 0
                    && k.Color(e) == d && d * (k.H(e) - k.H(c)) > 0 && d * (k.L(e) - k.L(c)) > 0 && k.Color(i) == -d && k.InGap(d, a, b, k.C(i)) ? -100 * d : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        public static int CdlLadderBottomLookback() => CandleLb(5);
        public static RetCode CdlLadderBottom(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlLadderBottomLookback(), (k, i) =>
            {
                int a = i - 4, b = i - 3, c = i - 2, e = i - 1;
                return k.Black(a) && k.Black(b) && k.Black(c) && k.Black(e) && k.O(b) < k.O(a) && k.O(c) < k.O(b) && k.C(b) < k.C(a) && k.C(c) < k.C(b)
                    && k.LongSh(k.UpSh(e), e) && k.White(i) && k.O(i) > k.O(e) && k.C(i) > k.H(e) ? 100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        // Mat hold: a long white candle, a small black one gapping up, two more small candles that
        // hold above the first close less penetration times its body, and a white candle closing
        // above them all.
        public static int CdlMatHoldLookback(double optInPenetration) => CandleLb(5, optInPenetration);
        public static RetCode CdlMatHold(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, double optInPenetration, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlMatHoldLookback(optInPenetration), (k, i) =>
            {
                int a = i - 4, b = i - 3, c = i - 2, e = i - 1;
                double floor = k.C(a) - optInPenetration * k.Body(a);
                return k.White(a) && k.Long(a) && k.Black(b) && k.Short(b) && k.BodyGap(1, a, b) && k.Short(c) && k.Short(e)
                    && Math.Min(k.Bot(b), Math.Min(k.Bot(c), k.Bot(e))) > floor && k.White(i) && k.O(i) > k.C(e) && k.C(i) > Math.Max(k.H(b), Math.Max(k.H(c), k.H(e))) ? 100 : 0;
            }, out outBegIdx, out outNBElement, outInteger);

        // Rising/falling three methods: a long candle, three small ones moving against it inside its
        // range, and a long candle of the first colour closing beyond the first close.
        public static int CdlRiseFall3MethodsLookback() => CandleLb(5);
        public static RetCode CdlRiseFall3Methods(int startIdx, int endIdx, double[] inOpen, double[] inHigh, double[] inLow, double[] inClose, out int outBegIdx, out int outNBElement, int[] outInteger)
            => Candle(startIdx, endIdx, inOpen, inHigh, inLow, inClose, CdlRiseFall3MethodsLookback(), (k, i) =>
            {
                int a = i - 4, d = k.Color(a);
                if (d == 0 || !k.Long(a) || !k.Long(i) || k.Color(i) != d || d * (k.C(i) - k.C(a)) <= 0 || d * (k.O(i) - k.C(i - 1)) <= 0) return 0;
                for (int j = a + 1; j < i; j++)
                    if (!k.Short(j) || k.Top(j) >= k.H(a) || k.Bot(j) <= k.L(a) || j > a + 1 && d * (k.C(j) - k.C(j - 1)) >= 0) return 0;
                return 100 * d;
            }, out outBegIdx, out outNBElement, outInteger);
    }
}
