/*
 * Turns six picture boxes into menu buttons that show a hover image while the pointer moves over
 * them, restore their resting look when it leaves, and report clicks through two public handler
 * fields. Each of the three handlers finds its button by the control's Name string set in the
 * designer, so renaming a control there needs matching changes in every switch here.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace OutLook
{
    public partial class StartMenu : UserControl
    {
        /// <summary>
        /// Invoked with this control as sender, only for the send/receive button.
        /// </summary>
        public EventHandler ReceiveMail;
        /// <summary>
        /// Invoked for each of the other five buttons with the clicked picture box as sender, so a
        /// subscriber can tell which button was pressed.
        /// </summary>
        public EventHandler WriteMail;

        public StartMenu()
        {
            InitializeComponent();
        }

        #region 事件
        private void Button_Click(object o, EventArgs t)
        {
            PictureBox p = o as PictureBox;
            switch (p.Name)
            {
                // "ebXLALXedE" is the Name given to picSendReceive.
                case "ebXLALXedE":
                    if (ReceiveMail != null)
                    {
                        ReceiveMail(this, new EventArgs());
                    }
                    break;
                default:
                    if (WriteMail != null)
                    {
                        WriteMail(o, new EventArgs());
                    }
                    break;
            }
        }


        private void Button_MouseLeave(object o, EventArgs t)
        {
            PictureBox p = o as PictureBox;
            switch (p.Name)
            {
                // New, reply and send/receive get no image in the designer, so leaving blanks them
                // again; the other three go back to their designer image.
                case "eteLSOgWwo":
                    p.Image = null;
                    break;
                case "IGCLISywXq":
                    p.Image = null;
                    break;
                case "u49LpR2aQS":
                    p.Image = global::OutLook.Properties.Resources.Type_Mail;
                    break;
                case "P74LsSca4N":
                    p.Image = global::OutLook.Properties.Resources.Mark;
                    break;
                case "kgZLyZfmnd":
                    p.Image = global::OutLook.Properties.Resources.Receive;
                    break;
                case "ebXLALXedE":
                    p.Image = null;
                    break;
                default:
                    break;
            }
        }

        private void Button_MouseMove(object o, MouseEventArgs t)
        {
            PictureBox p = o as PictureBox;
            switch (p.Name)
            {
                // Runs on every pointer move over the box, so the hover image is reassigned
                // repeatedly until the pointer leaves.
                case "eteLSOgWwo":
                    p.Image = global::OutLook.Properties.Resources.New_M;
                    break;
                case "IGCLISywXq":
                    p.Image = global::OutLook.Properties.Resources.Reply_M;
                    break;
                case "u49LpR2aQS":
                    p.Image = global::OutLook.Properties.Resources.Type_Mail_M;
                    break;
                case "P74LsSca4N":
                    p.Image = global::OutLook.Properties.Resources.Mark_M;
                    break;
                case "kgZLyZfmnd":
                    p.Image = global::OutLook.Properties.Resources.Receive_M;
                    break;
                case "ebXLALXedE":
                    p.Image = global::OutLook.Properties.Resources.SendReceive;
                    break;
                default:
                    break;
            }
        }
        #endregion

    }
}
