/*
 * A horizontal slider drawn as a track with a knob. Press toggles a selected state, and left and
 * right change Value only while it is selected. Each step, and each press that deselects, calls
 * the set handler, and its result is ignored.
 */
using System;
using System.Drawing;
using Sellaza.OledDalneLio.Interfaces;

namespace Sellaza.OledDalneLio.Controls
{
    /// <summary>
    /// Slider whose step size, _minValue, is one hundredth of the range (at least 1), and whose
    /// maximum is the range itself. Value starts at half the range.
    /// </summary>
    public class PbSlider : IControl, IControlable
    {
        private readonly Func<bool> _setHandle;

        private bool _isSelected;

        private readonly int _minValue;

        private readonly int _maxValue;

        public bool IsFocused { get; set; }

        public float Value { get; set; }

        public bool IsEnabled { get; set; } = true;

        public PbSlider(float minVal, float maxVal, Func<bool> setHandle)
        {
            this._setHandle = setHandle;
            this._isSelected = false;
            var range = maxVal - minVal;
            if (range < 0.0)
            {
                range *= 100f;
            }

            // The cast applies before dividing, so this is integer division: range 100 gives step
            // 1 and value 50, range 1000 gives step 10, max 1000 and value 500, and range 50 gives
            // 0, which is raised to 1.
            this._minValue = Math.Max(1, (int)range / 100);
            this._maxValue = (int)range;
            this.Value = (int)range / 2;
        }

        public void Draw(Graphics graphics, Pen pen, Font font, StringFormat stringFormat, int xCoordinate, int yCoordinate, int width, int height)
        {
            if (this.IsFocused)
            {
                graphics.FillRectangle(Brushes.White, xCoordinate, yCoordinate, width, height);
            }
            else
            {
                graphics.DrawRectangle(pen, xCoordinate, yCoordinate, width, height);
            }

            if (this._isSelected)
            {
                // Value is used unscaled as the knob's pixel offset. The knob is 2 x height wide
                // and 3 x height tall and starts one height above the track, so height 5 gives a
                // 10 by 15 knob.
                graphics.FillRectangle(Brushes.White, xCoordinate + this.Value - this._minValue, yCoordinate - height, height * 2, height * 3);
            }
            else
            {
                graphics.DrawRectangle(pen, xCoordinate + this.Value, yCoordinate - height, height * 2, height * 3);
            }
        }

        public void OnEnter()
        {
        }

        public void OnLeave()
        {
        }

        public bool Press()
        {
            this._isSelected = !this._isSelected;
            if (!this._isSelected)
            {
                this._setHandle();
            }

            return this._isSelected;
        }

        public bool LeftNavigation()
        {
            // Stops once Value is at or below one step, so stepping never reaches 0.
            if (!this._isSelected || this.Value <= this._minValue)
            {
                return false;
            }

            this.Value -= this._minValue;
            this._setHandle();
            return true;
        }

        public bool RightNavigation()
        {
            // The bound is checked before the step: with range 250 (step 2, start 125), Value goes
            // from 249 to 251.
            if (!this._isSelected || this.Value >= this._maxValue)
            {
                return false;
            }

            this.Value += this._minValue;
            this._setHandle();
            return true;
        }
    }
}
