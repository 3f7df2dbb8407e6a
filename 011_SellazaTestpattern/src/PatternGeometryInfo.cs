/*
 * Derives, from a pixel width and height, the rectangles a test pattern is laid out in: the full
 * frame, a text band, centred squares at fractions of the shorter side, quarter-width corner
 * squares, horizontal bands and top and bottom box strips. The constructor computes every
 * rectangle once and exposes it read-only. The box strips depend on GetBoxSize, which builds a
 * tile size from the prime factors that the width and height share.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace Sellaza.Testpattern
{
    public class PatternGeometryInfo
    {
        public int Height { get; }
        public int Width { get; }

        public Rectangle BoxTwoBottomRect { get; }
        public Rectangle BoxTwoTopRect { get; }
        public Rectangle Center100Rect { get; }
        public Rectangle Center25Rect { get; }
        public Rectangle Center33Rect { get; }
        public Rectangle Center50Rect { get; }
        public Rectangle Center66Rect { get; }
        public Rectangle Center75Rect { get; }
        public Rectangle CornerBlRect { get; }
        public Rectangle CornerBrRect { get; }
        public Rectangle CornerTlRect { get; }
        public Rectangle CornerTrRect { get; }
        public Rectangle FullRect { get; }
        public Rectangle MiddleTwoBarsBottom { get; }
        public Rectangle MiddleTwoBarsTop { get; }
        public Rectangle SixthBottomRect { get; }
        public Rectangle SixthTopRect { get; }
        public Rectangle SymbolBottomTwoSixRect { get; }
        public Rectangle SymbolTopRect { get; }
        public Rectangle SymbolTopTwoSixRect { get; }
        public Rectangle TextRect { get; }

        public PatternGeometryInfo(int width, int height)
        {
            Width = width;
            Height = height;

            const int nThird = 3;

            // Centred squares scale with the shorter side; for 1920x1080, min is 1080, min4 270,
            // min2 540, min3 360, min32 720 and min2p4 810.
            int min = Math.Min(Width, Height);
            int min4 = min/4;
            int min2 = min/2;
            int min3 = min/nThird;
            int min32 = min3*2;
            int min2p4 = min2 + min4;

            int cornerSide = width/4;


            FullRect = new Rectangle(0, 0, width-1, height-1);
            TextRect = new Rectangle(width/4, (height/8) * 6, width/2, height/8);

            SixthTopRect = new Rectangle(Width/2 - min2/2, Height/48, min2, (Height/48)*6);
            SixthBottomRect = new Rectangle(Width/2 - min2/2, (Height/48)*41, min2, (Height/48)*6);
            SymbolTopRect = new Rectangle((Width/2) - min2/2, (min4)/2, min2, min4);
            SymbolTopTwoSixRect = new Rectangle((Width/2) - min2/2, Height/6, min2, Height/3);
            SymbolBottomTwoSixRect = new Rectangle((Width/2) - min2/2, (Height/2), min2, Height/3);
            // For 1920x1080 this square starts at (420, 0) and has a side of 1079.
            Center100Rect = new Rectangle((Width/2) - min/2,(Height/2) - min/2,min-1,min-1);
            Center75Rect = new Rectangle((Width/2) - min2p4/2,(Height/2) - min2p4/2,min2p4-1,min2p4-1);
            Center66Rect = new Rectangle((Width/2) - min32/2,(Height/2) - min32/2,min32-1,min32-1);
            Center50Rect = new Rectangle((Width/2) - min2/2,(Height/2) - min2/2,min2-1,min2-1);
            Center33Rect = new Rectangle((Width/2) - min3/2,(Height/2) - min3/2,min3-1,min3-1);
            Center25Rect = new Rectangle((Width/2) - min4/2,(Height/2) - min4/2,min4-1,min4-1);
            MiddleTwoBarsTop = new Rectangle(0,Height/nThird,Width,Height/6 + 1);
            MiddleTwoBarsBottom = new Rectangle(0,Height/2,Width,Height/6);

            CornerTlRect = new Rectangle(0,0,cornerSide-1,cornerSide-1);
            CornerTrRect = new Rectangle(width-cornerSide,0,cornerSide-1,cornerSide-1);
            CornerBlRect =new Rectangle(0,height-cornerSide,cornerSide-1,cornerSide-1);
            CornerBrRect =new Rectangle(width-cornerSide,height-cornerSide,cornerSide-1,cornerSide-1);

            // Level 0 gives the unscaled tile size, and each strip is two tiles high; for
            // 1920x1080 that size is 120, so each strip is 540x240.
            int boxSide = GetBoxSize(0);

            BoxTwoTopRect = new Rectangle((Width/2) - min2/2, 0, min2, boxSide*2);
            BoxTwoBottomRect = new Rectangle((Width/2) - min2/2, Height - boxSide*2, min2, boxSide*2);
        }

        /// <summary>
        /// Multiplies the prime factors common to Width and Height. It then grows the product with
        /// the height's leftover factors, largest first, until it reaches Height/12 - 1. Finally it
        /// divides by the product of the height's first level prime factors.
        /// </summary>
        public int GetBoxSize(int level)
        {
            int outerFactor = level == 0 ? 1 : PrimeFactors(Height).Take(level).Aggregate((a, b) => a*b);
            List<int> allFactors = PrimeFactors(Height).ToList();
            // Remove runs as each width factor is tested, so a factor counts only as often as the
            // height still holds it. For 1920x1080 the shared factors 2,2,2,3,5 give 120 and leave
            // 3,3. Aggregate throws InvalidOperationException when no factor is shared.
            int boxSize = PrimeFactors(Width).Where(i => allFactors.Remove(i)).Reverse().Aggregate((a, b) => a*b);

            int minBoxSide = Height/12 - 1;

            // For 1920x1080 the limit is 89, so 120 already passes and no factor is added.
            foreach (int factor in ((IEnumerable<int>)allFactors).Reverse())
            {
                if (boxSize >= minBoxSide)
                    break;
                else
                    boxSize = boxSize*factor;
            }
            boxSize = boxSize/outerFactor;
            return boxSize;
        }

        /// <summary>
        /// Trial division yields prime factors in ascending order with repetition, so 12 gives 2,
        /// 2, 3; numbers below 2 yield nothing.
        /// </summary>
        private static IEnumerable<int> PrimeFactors(int number)
        {
            for (int div = 2; div <= number; div++)
                while (number%div == 0)
                {
                    yield return div;
                    number = number/div;
                }
        }
    }
}
