/*
 * Shows one string from a fixed list next to an arrow box, and lets the user step through the list
 * while in an edit state. The constructor stores the items behind a --- placeholder at index 0.
 * The first Press enters edit state, left and right then move SelectedValueIndex and write
 * ValueText at once, and the next Press commits and calls the press handler. Both draw methods
 * recompute the shown index from ValueText, so ValueText is the state that persists between
 * frames.
 */
using System;
using System.Drawing;
using Sellaza.OledDalneLio.Interfaces;

namespace Sellaza.OledDalneLio.Controls
{
    public class PbList : IControl, IControlable
    {
        private readonly Action _pressHandler;

        private string[] _texts;

        public bool IsFocused { get; set; }

        public bool IsEnabled { get; set; } = true;

        /// <summary>
        /// Lowest index that left navigation reaches; the default of 1 keeps the placeholder out of
        /// reach.
        /// </summary>
        public int StartIndex { get; set; } = 1;

        public string ValueText { get; set; }

        public string TitleString { get; set; }

        public bool IsPressdFlag { get; set; }

        public int SelectedValueIndex { get; private set; }

        public PbList(string[] items, Action pressHandler)
        {
            // One extra slot for the placeholder: items {A, B} become {---, A, B}.
            this._texts = new string[items.Length + 1];
            this._texts[0] = "---";
            for (var i = 1; i < this._texts.Length; i++)
            {
                this._texts[i] = items[i - 1];
            }

            this._pressHandler = pressHandler;
            this.IsPressdFlag = false;
            this.SelectedValueIndex = 0;
            // Starts on the first real item, index 1 in _texts; an empty items array throws here.
            this.ValueText = items[0];
        }

        public void Draw(Graphics graphics, Pen pen, Font font, StringFormat stringFormat, int xCoordinate, int yCoordinate, int width, int height)
        {
            // First match wins, so duplicate strings resolve to the earliest one. A value not
            // found, or a disabled control, falls back to index 0, and a later OnLeave would then
            // write --- into ValueText.
            this.SelectedValueIndex = Array.IndexOf(this._texts, this.ValueText);
            if (this.SelectedValueIndex < 0 || this.SelectedValueIndex >= this._texts.Length || !this.IsEnabled)
            {
                this.SelectedValueIndex = 0;
            }

            var text = this._texts[this.SelectedValueIndex];
            // Text over 28 characters becomes its first 25 plus ..., exactly 28.
            if (text.Length > 28)
            {
                text = text.Remove(25) + "...";
            }

            var points = new Point[3];
            int arrowBoxWidth;
            // Under 50 px wide, the arrow box is a fifth of the width: width 40 gives an 8 px box
            // and a triangle at x+34 and x+38 on y+2, with its tip at x+36, y+4. Wider controls
            // use a fixed 10 px box.
            if (width / 5 < 10)
            {
                arrowBoxWidth = width / 5;
                points[0] = new Point(xCoordinate + width - (width / 5) + (width / 10) - (width / 20), yCoordinate + (width / 20));
                points[1] = new Point(xCoordinate + width - (width / 5) + (width / 10) + (width / 20), yCoordinate + (width / 20));
                points[2] = new Point(xCoordinate + width - (width / 5) + (width / 10), yCoordinate + (width / 10));
            }
            else
            {
                arrowBoxWidth = 10;
                points[0] = new Point(xCoordinate + width - 2, yCoordinate + 2);
                points[1] = new Point(xCoordinate + width - 7, yCoordinate + 2);
                points[2] = new Point(xCoordinate + width - 5, yCoordinate + 5);
            }

            graphics.DrawRectangle(pen, xCoordinate + width - arrowBoxWidth, yCoordinate, arrowBoxWidth, height);
            graphics.DrawPolygon(pen, points);

            if (this.IsFocused)
            {
                graphics.FillRectangle(pen.Brush, xCoordinate, yCoordinate, width - arrowBoxWidth, height + 1);
                pen = new Pen(Brushes.Black);
            }
            else
            {
                graphics.DrawRectangle(pen, xCoordinate, yCoordinate, width - arrowBoxWidth, height);
            }

            // Centered text is anchored at the midpoint of the full width, with the arrow box
            // included.
            if (stringFormat.Alignment == StringAlignment.Center)
            {
                graphics.DrawString(text, font, pen.Brush, new PointF(xCoordinate + (width / 2), yCoordinate + (height / 2)), stringFormat);
            }
            else
            {
                graphics.DrawString(text, font, pen.Brush, new PointF(xCoordinate, yCoordinate + (height / 2)), stringFormat);
            }

            if (this.IsPressdFlag)
            {
                graphics.DrawRectangle(pen, xCoordinate + 1, yCoordinate + 1, width - arrowBoxWidth - 2, height - 2);
            }
        }

        public void DrawWithoutBoarder(Graphics graphics, Pen pen, Font font, StringFormat stringFormat, int xCoordinate, int yCoordinate, int width, int height)
        {
            this.SelectedValueIndex = Array.IndexOf(this._texts, this.ValueText);
            if (this.SelectedValueIndex < 0 || this.SelectedValueIndex >= this._texts.Length || !this.IsEnabled)
            {
                this.SelectedValueIndex = 0;
            }

            if (this.IsFocused && this.IsPressdFlag)
            {
                graphics.DrawRectangle(pen, xCoordinate + 1, yCoordinate + 1, width - 3, height - 3);
            }

            // Unlike Draw, the text is not truncated, and it is anchored at the midpoint whatever
            // the alignment.
            graphics.DrawString(this._texts[this.SelectedValueIndex], font, pen.Brush, new PointF(xCoordinate + (width / 2), yCoordinate + (height / 2)), stringFormat);
        }

        public void OnEnter()
        {
            this.IsPressdFlag = true;
        }

        public void OnLeave()
        {
            this.IsPressdFlag = false;
            this.ValueText = this._texts[this.SelectedValueIndex];
        }

        /// <summary>
        /// The handler runs after OnLeave has committed ValueText; returns true on entering edit
        /// state and false on committing.
        /// </summary>
        public bool Press()
        {
            if (this.IsPressdFlag)
            {
                this.OnLeave();
                this._pressHandler();
                return false;
            }
            
            this.OnEnter();
            return true;
        }

        public bool LeftNavigation()
        {
            if (!this.IsPressdFlag)
            {
                return false;
            }

            // Steps from the index set by the last Draw or step, so an externally assigned
            // ValueText counts only after a Draw; at a bound the call still returns true.
            if (this.SelectedValueIndex > this.StartIndex)
            {
                this.SelectedValueIndex--;
            }

            this.ValueText = this._texts[this.SelectedValueIndex];
            return true;
        }

        public bool RightNavigation()
        {
            if (!this.IsPressdFlag)
            {
                return false;
            }

            if (this.SelectedValueIndex < this._texts.Length - 1)
            {
                this.SelectedValueIndex++;
            }

            this.ValueText = this._texts[this.SelectedValueIndex];
            return true;
        }
    }
}
