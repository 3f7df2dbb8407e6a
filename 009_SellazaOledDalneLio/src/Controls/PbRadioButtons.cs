/*
 * Groups PbCheckBox items into a single-choice row that acts as one control. Draw splits the width
 * evenly and sets each box's selected and focused flags before drawing it. Left and right first
 * offer the input to the focused box and otherwise move FocusIndex, leaving the group when it runs
 * past either end. Press selects the focused box and passes its index to the optional callback.
 */
using System;
using System.Drawing;
using Sellaza.OledDalneLio.Interfaces;

namespace Sellaza.OledDalneLio.Controls
{
    public class PbRadioButtons : IControl, IControlable
    {
        public int FocusIndex { get; set; }

        public int SelectedIndex { get; set; }

        public bool IsFocused { get; set; }

        public bool IsPressdFlag { get; set; }

        public bool IsEnabled { get; set; } = true;

        private readonly PbCheckBox[] _pbCheckBoxs;        

        private readonly Action<int> _action;

        private IControlable FocusedControl
        {
            get
            {
                return this._pbCheckBoxs[this.FocusIndex];
            }
        }

        public PbRadioButtons(PbCheckBox[] checkBoxes)
        {
            this._pbCheckBoxs = checkBoxes;
            // -1 matches no box, so nothing is drawn as selected until a press.
            this.SelectedIndex = -1;
        }

        public PbRadioButtons(PbCheckBox[] checkBoxes, Action<int> action)
        {
            this._pbCheckBoxs = checkBoxes;
            // With a callback, the first box starts out selected.
            this.SelectedIndex = 0;
            this._action = action;
        }

        public void Draw(Graphics graphics, Pen pen, Font font, StringFormat stringFormat, int xCoordinate, int yCoordinate, int width, int height)
        {
            // Integer division: width 151 over 3 boxes gives 50 px each, with 1 px unused; an
            // empty array divides by zero.
            var checkBoxContainerWidth = width / this._pbCheckBoxs.Length;
            for (var i = 0; i < this._pbCheckBoxs.Length; i++)
            {
                this._pbCheckBoxs[i].IsSelected = i == this.SelectedIndex;
                this._pbCheckBoxs[i].IsFocused = this.IsFocused && i == this.FocusIndex;
                this._pbCheckBoxs[i].DrawRound(graphics, pen, font, stringFormat, xCoordinate, yCoordinate, 5, checkBoxContainerWidth, height);
                xCoordinate += checkBoxContainerWidth;
            }
        }

        public bool Press()
        {
            if (!this.IsPressdFlag)
            {
                // Set here, but never cleared by this class.
                this.IsPressdFlag = true;
            }

            this.SelectedIndex = this.FocusIndex;
            this._action?.Invoke(this.SelectedIndex);

            // Returns false only when FocusIndex was already past the last box; focus is then
            // reset.
            if (this.FocusIndex < this._pbCheckBoxs.Length)
            {
                return true;
            }

            this.IsFocused = false;
            this.FocusIndex = 0;
            return false;
        }

        public bool LeftNavigation()
        {
            if (this.FocusIndex >= this._pbCheckBoxs.Length)
            {
                this.FocusIndex = this._pbCheckBoxs.Length - 1;
            }

            // The focused box gets the input first, and focus moves only if the box declines. With
            // 3 boxes, a declined left at index 0 gives -1, so the group unfocuses, resets to 0
            // and returns false.
            if (!this._pbCheckBoxs[this.FocusIndex].LeftNavigation())
            {
                this.FocusIndex--;
            }

            if (this.FocusIndex >= 0)
            {
                return true;
            }

            this.IsFocused = false;
            this.FocusIndex = 0;
            return false;
        }

        public bool RightNavigation()
        {
            if (this.FocusIndex < 0)
            {
                this.FocusIndex = 0;
            }

            if (!this._pbCheckBoxs[this.FocusIndex].RightNavigation())
            {
                this.FocusIndex++;
            }

            if (this.FocusIndex < this._pbCheckBoxs.Length)
            {
                return true;
            }

            this.IsFocused = false;
            // Leaving to the right keeps the last index, just as leaving to the left resets to 0.
            this.FocusIndex = this._pbCheckBoxs.Length - 1;
            return false;
        }

        public void OnEnter()
        {
        }

        public void OnLeave()
        {
        }

        public IControlable GetFocusedControl()
        {
            return this.FocusedControl;
        }
    }
}
