/*
 * Extends the rich text box so it can join a designer container and can jump to the end of its
 * text. Either constructor builds a private component container, which is disposed along with the
 * control. ScrollToEnd moves the caret past the last character and then hands a vertical
 * scroll-to-bottom message straight to the window procedure. Any error is written to the console.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace MyRichTextBoxControl
{
    /// <summary>
    /// RichTextControl.
    /// </summary>
    public class MyRichTextBox : System.Windows.Forms.RichTextBox
    {
        private System.ComponentModel.Container components = null;

        public MyRichTextBox(System.ComponentModel.IContainer container)
        {
            // Registering with the container lets the container dispose this control along with
            // itself.
            container.Add(this);
            InitializeComponent();
        }

        public MyRichTextBox()
        {
            InitializeComponent();
        }

        protected override void Dispose( bool disposing )
        {
            if( disposing )
            {
                if(components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
        }

        /// <summary>
        /// Scroll text at the end
        /// </summary>
        public void ScrollToEnd()
        {
            try
            {
                if(base.Text.Length == 0)
                    return;
                // The caret goes after the last character, so typed or inserted text is appended.
                this.SelectionStart = base.Text.Length;
                Message messageScroll = Message.Create(base.Handle, 
                        0x115 /* WM_VSCROLL */, (IntPtr) 7 /* SB_BOTTOM */, IntPtr.Zero);
                // The message goes straight to base.WndProc, so the scroll happens before this
                // call returns.
                if( !messageScroll.Equals(null) && messageScroll.Msg > 0)
                    base.WndProc( ref messageScroll );
            }
            catch( Exception e)
            {
                Console.WriteLine("MyRichTextBox==" + e.Message);
            }
            // This runs even when the text is empty or an exception was caught, so text entered at
            // the caret afterwards is black.
            this.SelectionColor=System.Drawing.Color.Black;

        }


    } //end MyRichTextBox

}
