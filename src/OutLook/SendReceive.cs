/*
 * A clickable image strip that raises ReceiveMail when its picture box is clicked, shows a hover
 * image while the mouse moves over it and clears it on leave.
 */
using System;
using System.Windows.Forms;

namespace OutLook
{
    public partial class SendReceive : UserControl
    {
        public SendReceive()
        {
            InitializeComponent();
        }

        private void pictureBox1_Click(object sender, EventArgs e)
        {
            // With no handler attached, a click does nothing.
            if (this.ReceiveMail != null)
            {
                this.ReceiveMail(this, new EventArgs());
            }
        }

        /// <summary>
        /// A public delegate field rather than an event, so outside code can replace or invoke it
        /// directly.
        /// </summary>
        public EventHandler ReceiveMail;

        private void pictureBox1_MouseLeave(object sender, EventArgs e)
        {
            this.pictureBox1.Image = null;
        }

        private void pictureBox1_MouseMove(object sender, MouseEventArgs e)
        {
            this.pictureBox1.Image = Properties.Resources.SendReceive;
        }

    }
}
