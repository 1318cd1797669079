using System;
using System.Windows.Forms;

namespace OutLook
{
    public partial class MainMail : Form
    {
        /// <summary>
        /// The main window, which WriteEmail restores when it closes.
        /// </summary>
        public static MainMail Sthis;

        public MainMail()
        {
            InitializeComponent();
            Sthis = this;
            this.startMenu1.ReceiveMail = this.ReceiveMail;
            this.startMenu1.WriteMail = this.WriteMail;
            this.sendReceive1.ReceiveMail = this.ReceiveMail;
        }

        private void ReceiveMail(object sender, EventArgs e)
        {
            this.listViewMail.Items.Clear();
            foreach (OutTInfo o in DataClass.OutModels)
            {
                this.listViewMail.Items.Add(new ListViewItem(new string[] { o.sender, o.Title }));
            }
        }

        /// <summary>
        /// sender is the clicked PictureBox; the reply button, whose Name StartMenu tests too, opens
        /// WriteEmail as a reply.
        /// </summary>
        private void WriteMail(object sender, EventArgs e)
        {
            this.WindowState = FormWindowState.Minimized;
            new WriteEmail(((Control)sender).Name == "IGCLISywXq" ? "回复" : null).Show();
        }
    }
}
