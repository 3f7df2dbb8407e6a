using System.Drawing;
using Sellaza.OledDalneLio.Interfaces;

namespace Sellaza.OledDalneLio.Controls
{
    /// <summary>
    /// PbCOmboList Control
    /// </summary>
    public class PbComboList : IControl, IControlable
    {
        /// <summary>
        /// list of PbList.
        /// </summary>
        private PbList[] _pbLists;

        /// <summary>
        /// separator between the sub list values
        /// </summary>
        private char _seperator;

        /// <summary>
        /// Text/Value
        /// </summary>
        public string ValueText { get; set; }

        /// <summary>
        /// Indicate the control or subcontrol is focused or not
        /// </summary>
        public bool IsFocused
        {
            get;
            set;
        }

        /// <summary>
        /// Indicate the control is enabled or not
        /// </summary>
        public bool IsEnabled { get; set; } = true;

        /// <summary>
        /// Indicate the subcontrol to be focused
        /// </summary>
        public int FocusIndex { get; set; }

        /// <summary>
        /// Indicate the ComboList control is pressed
        /// </summary>
        public bool PressdFlag { get; set; }

        /// <summary>
        /// Get the focused subcontrol
        /// </summary>
        private IControlable FocusedControl
        {
            // This throws IndexOutOfRangeException if FocusIndex has gone outside the list bounds.
            get { return _pbLists[FocusIndex]; }
        }

        /// <summary>
        /// constructor
        /// </summary>
        /// <param name="pbLists">sub lists</param>
        /// <param name="seperator">seperator</param>
        public PbComboList(PbList[] pbLists, char seperator)
        {
            _pbLists = pbLists;
            _seperator = seperator;
            FocusIndex = 0;
            // The combined text is the sub values joined by the separator. Example: sub values
            // "10", "0" and "1" with '.' give "10.0.1".
            for (int i = 0; i < _pbLists.Length; i++)
            {
                ValueText += _pbLists[i].ValueText;
                if (i < _pbLists.Length - 1)
                {
                    ValueText += seperator;
                }
            }
        }

        /// <summary>
        ///parse values and assignto pblist
        /// </summary>
        private void ParseValue()
        {
            // Split uses the separator with no escaping, so a sub value that contains the
            // separator moves every later value into the wrong list. If there are fewer parts than
            // lists, values[i] throws.
            string[] values = ValueText.Split(_seperator);
            for (int i = 0; i < _pbLists.Length; i++)
            {
                _pbLists[i].ValueText = values[i];
            }
        }

        /// <summary>
        /// Draw ComboList on the specified graphics according to the Coordinates
        /// </summary>
        /// <param name="graphics">graphics the draw method against</param>
        /// <param name="pen">BorderPen</param>
        /// <param name="font">Font</param>
        /// <param name="stringFormat">StringFormat control the text dispaly</param>
        /// <param name="xCoordinate">xCoordinate is top-left cornor x coordinate</param>
        /// <param name="yCoordinate">yCoordinate is top-left cornor y coordinate</param>
        /// <param name="width">width indicate the control width</param>
        /// <param name="height">height indicate the control height</param>
        public void Draw(Graphics graphics, Pen pen, Font font, StringFormat stringFormat, int xCoordinate, int yCoordinate,
            int width, int height)
        {
            // ValueText is read back into the sub lists on each draw, so a value set from outside
            // through ValueText shows on the next draw.
            ParseValue();
            if (IsFocused)
            {
                graphics.FillRectangle(Brushes.White, xCoordinate, yCoordinate, width, height);
                // Once the box is filled white, a black pen is used so the sub list text and
                // separators show against it.
                pen = new Pen(Brushes.Black);
            }
            else
            {
                graphics.DrawRectangle(pen, xCoordinate, yCoordinate, width, height);
            }
            // The width left after a 4-pixel gap between each pair of sub lists is split evenly
            // among them. Example: width 100 with 4 lists gives (100 - 12) / 4 = 22.
            var subWidth = (width - (_pbLists.Length - 1) * 4) / _pbLists.Length;
            for (int i = 0; i < _pbLists.Length; i++)
            {
                if (IsEnabled)
                {
                    _pbLists[i].IsEnabled = true;
                }
                else
                {
                    _pbLists[i].IsEnabled = false;
                }
                // Only the sub list at FocusIndex shows focus, and only while the combo list
                // itself is focused.
                _pbLists[i].IsFocused = IsFocused && i == FocusIndex;
                _pbLists[i].DrawWithoutBoarder(graphics, pen, font, stringFormat, xCoordinate, yCoordinate, subWidth,
                    height);
                // The separator is drawn 1 pixel after the sub list, and the next sub list starts
                // 3 pixels after that. This makes the 4-pixel gap that the width calculation above
                // allows for.
                xCoordinate += subWidth + 1;
                if (i < _pbLists.Length - 1)
                {
                    graphics.DrawString(_seperator.ToString(), font, pen.Brush, new PointF(xCoordinate, yCoordinate + height / 2),
                        stringFormat);
                }
                xCoordinate += 3;
            }
        }

        /// <summary>
        /// Setting valuetext
        /// </summary>
        private void SetValueText()
        {
            ValueText = "";
            for (int i = 0; i < _pbLists.Length; i++)
            {
                ValueText += _pbLists[i].ValueText;
                if (i < _pbLists.Length - 1)
                {
                    ValueText += _seperator;
                }
            }
        }

        public void OnEnter()
        {
        }

        public void OnLeave()
        {
        }

        /// <summary>
        /// Select the subcontrol to be pressed. If the subcontrol has not been pressed, set the subcontrol's state to pressFlag, or  enter the next subcontrol of ComboList.
        /// Select Subcontrol
        /// </summary>
        /// <returns>true: currently not the last one, false: refresh will happen</returns>
        public bool Press()
        {
            // The current sub list values are saved into ValueText before the press changes focus,
            // so the combined value is kept when the combo list gives up focus.
            SetValueText();
            if (!PressdFlag)
            {
                PressdFlag = true;
            }

            // If the focused sub list refuses the press, focus moves to the next sub list and that
            // list's Press result is returned.
            if (PressdFlag && !_pbLists[FocusIndex].Press())
            {
                if (FocusIndex < _pbLists.Length - 1)
                {
                    FocusIndex++;
                    return _pbLists[FocusIndex].Press();
                }
            }

            // On the last sub list, the press finishes the edit: focus goes back to the first sub
            // list, the pressed state is cleared, and false tells the caller to leave this
            // control.
            if (FocusIndex >= _pbLists.Length - 1)
            {
                FocusIndex = 0;
                PressdFlag = false;
                IsFocused = false;
                return false;
            }

            return true;
        }

        /// <summary>
        /// Navigate toward left on subcontrols so that the left subcontrol will be focused
        /// </summary>
        /// <returns>Flag indicate whether can navigate or not</returns>
        public bool LeftNavigation()
        {
            // Until the combo list has been pressed, left and right go to the page and not into
            // the sub lists.
            if (!PressdFlag)
            {
                return false;
            }
            // FocusIndex is a public setter, so it is pulled back into range before it is used as
            // an index.
            if (FocusIndex >= _pbLists.Length)
            {
                FocusIndex = _pbLists.Length - 1;
            }
            // A sub list that cannot move left itself passes focus to the sub list on its left.
            if (!_pbLists[FocusIndex].LeftNavigation())
            {
                FocusIndex--;
            }
            // Moving left past the first sub list gives up focus and returns false, so the page
            // takes over navigation.
            if (FocusIndex < 0)
            {
                IsFocused = false;
                FocusIndex = 0;
                return false;
            }

            SetValueText();
            return true;
        }

        /// <summary>
        ///  Navigate toward right on subcontrols so that the right subcontrol will be focused
        /// </summary>
        /// <returns>Flag indicate whether can navigate or not</returns>
        public bool RightNavigation()
        {
            if (!PressdFlag)
            {
                return false;
            }

            // The index is pulled back into range before it is used, as in LeftNavigation.
            if (FocusIndex < 0)
            {
                FocusIndex = 0;
            }
            if (!_pbLists[FocusIndex].RightNavigation())
            {
                FocusIndex++;
            }

            // Moving right past the last sub list gives up focus and returns false, so the page
            // takes over navigation.
            if (FocusIndex >= _pbLists.Length)
            {
                IsFocused = false;
                FocusIndex = _pbLists.Length - 1;
                return false;
            }
            SetValueText();
            return true;
        }

        /// <summary>
        /// Get focused subcontrol
        /// </summary>
        /// <returns>current focused control</returns>
        public IControlable GetFocusedControl()
        {
            return FocusedControl;
        }
    }
}
