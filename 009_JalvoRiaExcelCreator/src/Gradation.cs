/*
 * Stores up to 100 gradient stops, each a percent byte with a color, and draws them as a run of
 * two-stop segments through DrawGradation2 on the Draw object passed in. Add appends stops and
 * SetType stores a combined type value. Draw splits that value with the OffsetAngle and OffsetFlip
 * masks to choose a direction code and a rule for mirroring the stops. Draw reads the stops and
 * the type on every call and keeps no other state, so call Add and SetType before Draw.
 */
#pragma warning disable 0067, 0168, 1584, 1658
using System.Drawing;

namespace JalvoRia.ExcelCreator
{
    /// <summary>
    /// グラデーションを表現するクラス
    /// </summary>
    public class Gradation
    {
        /// <summary>
        /// Count of stops added so far, which is also the index the next Add writes to. Draw pairs
        /// stops 0 to itemCount-1, so fewer than two stops draw nothing.
        /// </summary>
        private int itemCount;
        /// <summary>
        /// Holds the angle and flip bits from SetType together. It is zero after construction.
        /// </summary>
        private int gradationType;
        /// <summary>
        /// Stop positions, which Draw treats as percentages from 0 to 100. Entries line up index
        /// for index with colorArray.
        /// </summary>
        private byte[] perArray;
        private Color[] colorArray;

        public Gradation()
        {
            itemCount = gradationType = 0;
            // Both arrays get 100 entries here and never grow, which caps a gradation at 100
            // stops.
            perArray = new byte[100];
            colorArray = new Color[100];
        }

        /// <summary>
        /// Appends one stop without sorting and without checking capacity, so a 101st call throws
        /// IndexOutOfRangeException from the array write. Draw pairs stops in insertion order, so
        /// stop i-1 always starts the segment that ends at stop i.
        /// </summary>
        public void Add(byte per, Color color)
        {
            perArray[itemCount] = per;
            colorArray[itemCount] = color;
            ++itemCount;
         }

        /// <summary>
        /// グラデーションタイプの指定
        /// </summary>
        /// <param name="type">グラデーションタイプ</param>
        public void SetType(int type)
        {
            // Stores the value without checking it. A combination that matches no case in Draw
            // makes Draw draw nothing.
            gradationType = type;
        }

        /// <summary>
        /// Makes one DrawGradation2 call per adjacent stop pair. It passes rc and pt through
        /// unchanged, plus a direction code (1 horizontal, 2 downward diagonal, 3 vertical, 4
        /// upward diagonal, 5 From_LT, 9 From_RT) and the segment's start and end percents and
        /// colors.
        /// </summary>
        public void Draw(Draw draw, Rectangle rc, Point[] pt)
        {
            // The angle bits choose the outer case. Any angle not listed here skips drawing.
            switch (gradationType & (int)GradationType.OffsetAngle)
            {
                case (int)GradationType.Horizontal:
                    // The flip bits choose how stop percents are mapped. FlipNone passes them
                    // through unchanged.
                    switch (gradationType & (int)GradationType.OffsetFlip)
                    {
                        case (int)GradationType.FlipNone:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 1, perArray[i - 1], perArray[i], colorArray[i - 1], colorArray[i]);
                            break;
                        // Mirrors each stop as 100 - per and swaps the pair's colors. For example,
                        // stops (0, A) and (30, B) become one segment from 70 with B to 100 with
                        // A. per is widened to int and nothing clamps it, so a value above 100
                        // gives a negative percent.
                        case (int)GradationType.FlipLeftRight:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 1, 100 - perArray[i], 100 - perArray[i - 1], colorArray[i], colorArray[i - 1]);
                            break;
                        // Halves each percent with integer division and mirrors the result about
                        // 50. Stops (0, A) and (100, B) give 50..100 from A to B, then 0..50 from
                        // B to A, which puts the first color at the center. Odd values truncate:
                        // 75 maps to 50 + 37 = 87.
                        case (int)GradationType.FlipLeft:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 1, 50 + perArray[i - 1] / 2, 50 + perArray[i] / 2, colorArray[i - 1], colorArray[i]);
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 1, 50 - perArray[i] / 2, 50 - perArray[i - 1] / 2, colorArray[i], colorArray[i - 1]);
                            break;
                        // Uses the same halving, mirrored the other way. Stops (0, A) and (100, B)
                        // give 50..100 from B to A, then 0..50 from A to B, which puts the first
                        // color at both edges.
                        case (int)GradationType.FlipRight:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 1, 100 - perArray[i] / 2, 100 - perArray[i - 1] / 2, colorArray[i], colorArray[i - 1]);
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 1, perArray[i - 1] / 2, perArray[i] / 2, colorArray[i - 1], colorArray[i]);
                            break;
                    }
                    break;

                case (int)GradationType.DownwardDiagonal:
                    switch (gradationType & (int)GradationType.OffsetFlip)
                    {
                        case (int)GradationType.FlipNone:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 2, perArray[i - 1], perArray[i], colorArray[i - 1], colorArray[i]);
                            break;
                        case (int)GradationType.FlipLeftRight:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 2, 100 - perArray[i], 100 - perArray[i - 1], colorArray[i], colorArray[i - 1]);
                            break;
                        // Here, and for Vertical and UpwardDiagonal, FlipLeft uses the edge-first
                        // formulas that Horizontal uses for FlipRight. FlipRight uses the
                        // center-first ones.
                        case (int)GradationType.FlipLeft:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 2, 100 - perArray[i] / 2, 100 - perArray[i - 1] / 2, colorArray[i], colorArray[i - 1]);
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 2, perArray[i - 1] / 2, perArray[i] / 2, colorArray[i - 1], colorArray[i]);
                            break;
                        // Stops (0, A) and (100, B) draw 50..100 from A to B, then 0..50 from B to
                        // A.
                        case (int)GradationType.FlipRight:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 2, 50 + perArray[i - 1] / 2, 50 + perArray[i] / 2, colorArray[i - 1], colorArray[i]);
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 2, 50 - perArray[i] / 2, 50 - perArray[i - 1] / 2, colorArray[i], colorArray[i - 1]);
                            break;
                    }
                    break;

                case (int)GradationType.Vertical:
                    switch (gradationType & (int)GradationType.OffsetFlip)
                    {
                        case (int)GradationType.FlipNone:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 3, perArray[i - 1], perArray[i], colorArray[i - 1], colorArray[i]);
                            break;
                        case (int)GradationType.FlipLeftRight:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 3, 100 - perArray[i], 100 - perArray[i - 1], colorArray[i], colorArray[i - 1]);
                            break;
                        case (int)GradationType.FlipLeft:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 3, 100 - perArray[i] / 2, 100 - perArray[i - 1] / 2, colorArray[i], colorArray[i - 1]);
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 3, perArray[i - 1] / 2, perArray[i] / 2, colorArray[i - 1], colorArray[i]);
                            break;
                        case (int)GradationType.FlipRight:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 3, 50 + perArray[i - 1] / 2, 50 + perArray[i] / 2, colorArray[i - 1], colorArray[i]);
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 3, 50 - perArray[i] / 2, 50 - perArray[i - 1] / 2, colorArray[i], colorArray[i - 1]);
                            break;
                    }
                    break;

                case (int)GradationType.UpwardDiagonal:
                    switch (gradationType & (int)GradationType.OffsetFlip)
                    {
                        case (int)GradationType.FlipNone:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 4, perArray[i - 1], perArray[i], colorArray[i - 1], colorArray[i]);
                            break;
                        case (int)GradationType.FlipLeftRight:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 4, 100 - perArray[i], 100 - perArray[i - 1], colorArray[i], colorArray[i - 1]);
                            break;
                        case (int)GradationType.FlipLeft:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 4, 100 - perArray[i] / 2, 100 - perArray[i - 1] / 2, colorArray[i], colorArray[i - 1]);
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 4, perArray[i - 1] / 2, perArray[i] / 2, colorArray[i - 1], colorArray[i]);
                            break;
                        case (int)GradationType.FlipRight:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 4, 50 + perArray[i - 1] / 2, 50 + perArray[i] / 2, colorArray[i - 1], colorArray[i]);
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 4, 50 - perArray[i] / 2, 50 - perArray[i - 1] / 2, colorArray[i], colorArray[i - 1]);
                            break;
                    }
                    break;

                // All four flip values draw the stops unmirrored with direction code 5. Any other
                // flip bits draw nothing.
                case (int)GradationType.From_LT:
                    switch (gradationType & (int)GradationType.OffsetFlip)
                    {
                        case (int)GradationType.FlipNone:
                        case (int)GradationType.FlipLeftRight:
                        case (int)GradationType.FlipLeft:
                        case (int)GradationType.FlipRight:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 5, perArray[i - 1], perArray[i], colorArray[i - 1], colorArray[i]);
                            break;
                    }
                    break;

                case (int)GradationType.From_RT:
                    switch (gradationType & (int)GradationType.OffsetFlip)
                    {
                        // Walks the pairs from the last stop back to the first and mirrors their
                        // percents, so segments come out in ascending position. Stops at 0, 30 and
                        // 100 give 0..70, then 70..100, and each segment ends at the earlier
                        // stop's color.
                        case (int)GradationType.FlipNone:
                            for (int i = itemCount - 1; i >= 1; --i)
                                draw.DrawGradation2(rc, pt, 9, 100 - perArray[i], 100 - perArray[i - 1], colorArray[i], colorArray[i - 1]);
                            break;
                        // Draws the stops unmirrored with code 9. FlipLeft and FlipRight have no
                        // case at this angle, so they draw nothing.
                        case (int)GradationType.FlipLeftRight:
                            for (int i = 1; i < itemCount; ++i)
                                draw.DrawGradation2(rc, pt, 9, perArray[i - 1], perArray[i], colorArray[i - 1], colorArray[i]);
                            break;
                    }
                    break;
            }
        }
    }
}
