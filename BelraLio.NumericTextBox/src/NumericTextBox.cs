/*
 * Limits typing in a text box to numbers by checking each KeyPress and suppressing any character
 * that is not allowed. IntegerOnly decides whether a decimal point may be typed, and PositiveOnly
 * decides whether a minus sign may be typed.
 */
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace BelraLio
{
    [ToolboxBitmap(typeof(BelraLio.NumericTextBox), "NumericTextbox.bmp")]
    public class NumericTextBox : System.Windows.Forms.TextBox
    {
        private IContainer components;
        /// <summary>
        /// Read only when '.' is typed; when true, the decimal point is always refused.
        /// </summary>
        private bool m_IntegerOnly;
        /// <summary>
        /// Read only when '-' is typed; when true, the minus sign is always refused.
        /// </summary>
        private bool m_PositiveOnly;

        public NumericTextBox()
        {
            KeyPress += new System.Windows.Forms.KeyPressEventHandler(NumericTextBox_KeyPress);
            InitializeComponent();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null) components.Dispose();
            base.Dispose(disposing);
        }

        [DebuggerStepThrough]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
        }

        public bool IntegerOnly
        {
            get => m_IntegerOnly;
            set => m_IntegerOnly = value;
        }

        public bool PositiveOnly
        {
            get => m_PositiveOnly;
            set => m_PositiveOnly = value;
        }

        private void NumericTextBox_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
        {
            // Digit codes 48–57, backspace 8 and Enter 13 pass unchanged; each rejecting branch
            // sets the code to 0 as a marker.
            var keyAscii = Strings.Asc(e.KeyChar);
            switch (keyAscii)
            {
                case 48:
                case 49:
                case 50:
                case 51:
                case 52:
                case 53:
                case 54:
                case 55:
                case 56:
                case 57:
                case 8:
                case 13:
                    {
                        break;
                    }

                case 45:
                    {
                        if (PositiveOnly)
                        {
                            keyAscii = 0;
                        }
                        else
                        {
                            // InStr gives a 1-based position, or 0 if the text is absent, so any
                            // existing minus blocks a second one. The caret test keeps the sign
                            // first: with the caret at 2 in "12", the minus is refused.
                            if (Strings.InStr(Text, "-") != 0) keyAscii = 0;
                            if (SelectionStart != 0) keyAscii = 0;
                        }

                        break;
                    }

                case 46:
                    {
                        if (IntegerOnly)
                        {
                            keyAscii = 0;
                        }
                        else
                        {
                            // The same InStr test allows at most one decimal point.
                            if (Strings.InStr(Text, ".") != 0) keyAscii = 0;
                        }

                        break;
                    }

                default:
                    {
                        keyAscii = 0;
                        break;
                    }
            }

            // Handled true stops the TextBox inserting the character.
            if (keyAscii == 0)
                e.Handled = true;
            else
                e.Handled = false;
        }
    }
}
