/*
 * Turns a TextBox into a key-capture field: the user presses a key and the control shows that
 * key's name instead of typed text. The constructor hooks the KeyDown and KeyPress handlers and
 * builds a sorted table of allowed key codes. KeyDown checks each press against that table and the
 * modifier state. For an allowed key it writes the key name into Text and raises KeyDataChanged;
 * otherwise it raises ShowMessage with a refusal text. KeyPress keeps typed characters other than
 * backspace from being inserted.
 */
using System;
using System.Windows.Forms;
using System.ComponentModel;
namespace KeyCode
{
    ///<summary>
    /// TextBox that captures a key code from the keyboard
    ///</summary>
    public class txtKeycode : TextBox
    {
        #region "Constructor"
        public txtKeycode()
        {

            // KeyDown decides whether a key is accepted, while KeyPress blocks the character that
            // the same stroke would otherwise insert.
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtKeycode_KeyDown);
            this.KeyPress += new KeyPressEventHandler(this.txtKeycode_KeyPress);

           // Allowed keys, both alone and with Shift. PageDown and PageUp appear twice, but the
           // membership test only checks for a non-negative index, so duplicates change nothing.
           short[] pintValidWithShift = new short[] {
             //F1-F12
                        (short)Keys.F1, (short)Keys.F2, (short)Keys.F3, (short)Keys.F4, (short)Keys.F5,
                        (short)Keys.F6, (short)Keys.F7, (short)Keys.F8, (short)Keys.F9, (short)Keys.F10,
                        (short)Keys.F11, (short)Keys.F12,
            //Insert, Home, PageUp, PageDown, End, Delete
                        (short)Keys.Insert, // "INS",
                        (short)Keys.Home, // "Home",
                        (short)Keys.PageUp, // "PageUp",
                        (short)Keys.PageDown, //"PageDown",
                        (short)Keys.End, //"End",
                        (short)Keys.Delete, //"Delete"


             //Direction Keys "Left, Up, Right, Down"
                       (short)Keys.Left, //"Left",
                        (short)Keys.Up, // "Up",
                        (short)Keys.Right,//"Right",
                        (short)Keys.Down,//"Down",
                        (short) Keys.PageDown,
                        (short)Keys.PageUp
            };

           
            // The table must be sorted before any KeyDown, because Array.BinarySearch gives
            // meaningful results only on ascending data. InitializeComponent sorts it again, which
            // leaves the order unchanged.
            mintValidWithShiftEnum = pintValidWithShift;

           // ' Sort the array.
            System.Array.Sort(mintValidWithShiftEnum);
            //' This will sort the array into ascending order.

            InitializeComponent();
        }

        #endregion

        /// <summary>
        /// Sorted allowed key codes as shorts; readonly, so only the constructor sets the
        /// reference.
        /// </summary>
        private readonly short[] mintValidWithShiftEnum;

        private System.ComponentModel.IContainer components;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        [System.Diagnostics.DebuggerStepThrough]
        private void InitializeComponent()
        {
            this.Name = "txtKeycode";
            System.Array.Sort(mintValidWithShiftEnum);
        }

        #region "Member Function"

        /// <summary>
        /// Raised with a refusal text for an invalid key and with an empty string for a valid one,
        /// so a listener can clear an earlier message.
        /// </summary>
        public event ShowMessageEventHandler ShowMessage;


        /// <summary>
        /// Raised only for accepted keys, with the full KeyData (key code plus modifier bits)
        /// widened to long.
        /// </summary>
        public event KeyDataChangedEventHandler KeyDataChanged;

        public delegate void KeyDataChangedEventHandler(long pintKeyData);

        public delegate void ShowMessageEventHandler(string pstrShowMsg);

        private void txtKeycode_KeyDown(object sender, KeyEventArgs e)
        {
            bool mblnValid = true;
            string mMsg = "";
            // Accepted: F1-F12, Insert, Home, Delete, End, PageUp, PageDown,
            //    "Up","Down","Left","Right", alone or together with Shift

            if (!(e.Modifiers == 0))
            {
                //' DO action if there is control key push down together

                if (e.Shift == true & e.Control == false & e.Alt == false)
                {
                    // With Shift alone, only the base key is looked up. For example, Shift+F5
                    // searches for Keys.F5 (116) and finds it, while Shift+A is refused.
                    if (System.Array.BinarySearch(mintValidWithShiftEnum, (short)e.KeyCode) >= 0)
                    {

                        mblnValid = true;
                    }
                    else
                    {
                        mblnValid = false;
                        mMsg = "You can not set " + "\"" + Keys.Shift.ToString() + "\"" + "," + "\"" + e.KeyCode.ToString() + "\"" + " Key.";

                    }
                }
                else
                {
                    // Any press involving Ctrl or Alt is refused here, whatever the key.
                    mblnValid = false;
                    mMsg = "You can not set " + "\"" + e.Modifiers.ToString() + "\"" + ", " + "\"" + e.KeyCode.ToString() + "\"" + " Key.";
                }
                // Ctrl+C and Ctrl+V are already refused by the branch above. This check only
                // rewrites the message so it names Control rather than the full modifier set.
                if ((e.Control == true & e.KeyCode == Keys.C) | (e.Control == true & e.KeyCode == Keys.V))
                {
                    mMsg = "You can not set " + "\"" + Keys.Control.ToString() + "\"" + ", " + "\"" + e.KeyCode.ToString() + "\"" + " Key.";
                    mblnValid = false;
                }

                // A modifier pressed by itself, such as Shift alone (Modifiers Shift, KeyCode
                // ShiftKey), is refused here. The message shows both names.
                if ((e.Control == true & e.KeyCode == Keys.ControlKey) | (e.Alt == true & e.KeyCode == Keys.Menu) | (e.Shift == true & e.KeyCode == Keys.ShiftKey))
                {
                    mMsg = "You can not set " + "\"" + e.Modifiers.ToString() + "\"" + ", " + "\"" + e.KeyCode.ToString() + "\"" + " Key.";
                    mblnValid = false;
                }
            }
            else
            {
                //'Do action if no control key pushed

                if (System.Array.BinarySearch(mintValidWithShiftEnum, (short)e.KeyCode) >= 0)
                {
                    mblnValid = true;
                }
                else
                {
                    // Without modifiers the same table applies, so letters, digits and other keys
                    // outside it are refused.
                    mblnValid = false;
                    mMsg = "You can not set " + "\"" + e.KeyCode.ToString() + "\"" + " Key.";

                }

            }
            if (mblnValid)
            {
                // Shift+F5 shows as "F5, Shift", and KeyDataChanged receives 65536 | 116 = 65652.
                this.Text = e.KeyData.ToString();
                if (ShowMessage != null)
                {
                    ShowMessage("");
                }
                if (KeyDataChanged != null)
                {
                    KeyDataChanged((int)e.KeyData);
                }
                e.Handled = true;
            }
            else
            {
                // Handled is set on both paths so the TextBox does not also act on the key itself.
                e.Handled = true;
                if (ShowMessage != null)
                {
                    ShowMessage(mMsg);
                }
            }
        }

       private void txtKeycode_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
       {
           
            // Only backspace (char 8) is left unhandled and reaches the TextBox. Any other
            // non-digit character is suppressed here.
            if ((e.KeyChar < '0' | e.KeyChar > '9') && (e.KeyChar != (Char)8))
            {
                e.Handled = true;
            }
            //' Suppress Digit but Could not suppress ctrl+c and ctrl+v and the function key.
            else if (char.IsDigit(e.KeyChar))
            {
                // Digits are suppressed too, so together with the first branch every character
                // except backspace is blocked.
                e.Handled = true;

            }
        }
    }
       #endregion

}
