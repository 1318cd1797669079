namespace OutLook
{
    partial class StartMenu
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.panelMenu = new System.Windows.Forms.Panel();
            this.picReceive = new System.Windows.Forms.PictureBox();
            this.picMark = new System.Windows.Forms.PictureBox();
            this.picTypeMail = new System.Windows.Forms.PictureBox();
            this.picSendReceive = new System.Windows.Forms.PictureBox();
            this.picReply = new System.Windows.Forms.PictureBox();
            this.picNew = new System.Windows.Forms.PictureBox();
            this.panelMenu.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picReceive)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picMark)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picTypeMail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSendReceive)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picReply)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picNew)).BeginInit();
            this.SuspendLayout();
            // 
            // panelMenu
            // 
            this.panelMenu.BackgroundImage = global::OutLook.Properties.Resources.MenuBackground;
            this.panelMenu.Controls.Add(this.picReceive);
            this.panelMenu.Controls.Add(this.picMark);
            this.panelMenu.Controls.Add(this.picTypeMail);
            this.panelMenu.Controls.Add(this.picSendReceive);
            this.panelMenu.Controls.Add(this.picReply);
            this.panelMenu.Controls.Add(this.picNew);
            this.panelMenu.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelMenu.Location = new System.Drawing.Point(0, 0);
            this.panelMenu.Name = "JQCLYu0GGj";
            this.panelMenu.Size = new System.Drawing.Size(882, 102);
            this.panelMenu.TabIndex = 0;
            // 
            // picReceive
            // 
            this.picReceive.BackColor = System.Drawing.Color.Transparent;
            this.picReceive.Image = global::OutLook.Properties.Resources.Receive;
            this.picReceive.Location = new System.Drawing.Point(209, 55);
            this.picReceive.Name = "kgZLyZfmnd";
            this.picReceive.Size = new System.Drawing.Size(74, 25);
            this.picReceive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.picReceive.TabIndex = 0;
            this.picReceive.TabStop = false;
            this.picReceive.MouseLeave += new System.EventHandler(this.Button_MouseLeave);
            this.picReceive.MouseMove += new System.Windows.Forms.MouseEventHandler(this.Button_MouseMove);
            this.picReceive.Click += new System.EventHandler(this.Button_Click);
            // 
            // picMark
            // 
            this.picMark.BackColor = System.Drawing.Color.Transparent;
            this.picMark.Image = global::OutLook.Properties.Resources.Mark;
            this.picMark.Location = new System.Drawing.Point(209, 31);
            this.picMark.Name = "P74LsSca4N";
            this.picMark.Size = new System.Drawing.Size(74, 22);
            this.picMark.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.picMark.TabIndex = 0;
            this.picMark.TabStop = false;
            this.picMark.MouseLeave += new System.EventHandler(this.Button_MouseLeave);
            this.picMark.MouseMove += new System.Windows.Forms.MouseEventHandler(this.Button_MouseMove);
            this.picMark.Click += new System.EventHandler(this.Button_Click);
            // 
            // picTypeMail
            // 
            this.picTypeMail.BackColor = System.Drawing.Color.Transparent;
            this.picTypeMail.Image = global::OutLook.Properties.Resources.Type_Mail;
            this.picTypeMail.Location = new System.Drawing.Point(209, 7);
            this.picTypeMail.Name = "u49LpR2aQS";
            this.picTypeMail.Size = new System.Drawing.Size(74, 25);
            this.picTypeMail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.picTypeMail.TabIndex = 0;
            this.picTypeMail.TabStop = false;
            this.picTypeMail.MouseLeave += new System.EventHandler(this.Button_MouseLeave);
            this.picTypeMail.MouseMove += new System.Windows.Forms.MouseEventHandler(this.Button_MouseMove);
            this.picTypeMail.Click += new System.EventHandler(this.Button_Click);
            // 
            // picSendReceive
            // 
            this.picSendReceive.BackColor = System.Drawing.Color.Transparent;
            this.picSendReceive.Location = new System.Drawing.Point(808, 4);
            this.picSendReceive.Name = "ebXLALXedE";
            this.picSendReceive.Size = new System.Drawing.Size(66, 78);
            this.picSendReceive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.picSendReceive.TabIndex = 0;
            this.picSendReceive.TabStop = false;
            this.picSendReceive.MouseLeave += new System.EventHandler(this.Button_MouseLeave);
            this.picSendReceive.MouseMove += new System.Windows.Forms.MouseEventHandler(this.Button_MouseMove);
            this.picSendReceive.Click += new System.EventHandler(this.Button_Click);
            // 
            // picReply
            // 
            this.picReply.BackColor = System.Drawing.Color.Transparent;
            this.picReply.Location = new System.Drawing.Point(65, 4);
            this.picReply.Name = "IGCLISywXq";
            this.picReply.Size = new System.Drawing.Size(54, 78);
            this.picReply.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.picReply.TabIndex = 0;
            this.picReply.TabStop = false;
            this.picReply.MouseLeave += new System.EventHandler(this.Button_MouseLeave);
            this.picReply.MouseMove += new System.Windows.Forms.MouseEventHandler(this.Button_MouseMove);
            this.picReply.Click += new System.EventHandler(this.Button_Click);
            // 
            // picNew
            // 
            this.picNew.BackColor = System.Drawing.Color.Transparent;
            this.picNew.Location = new System.Drawing.Point(11, 4);
            this.picNew.Name = "eteLSOgWwo";
            this.picNew.Size = new System.Drawing.Size(56, 78);
            this.picNew.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.picNew.TabIndex = 0;
            this.picNew.TabStop = false;
            this.picNew.MouseLeave += new System.EventHandler(this.Button_MouseLeave);
            this.picNew.MouseMove += new System.Windows.Forms.MouseEventHandler(this.Button_MouseMove);
            this.picNew.Click += new System.EventHandler(this.Button_Click);
            // 
            // StartMenu
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.panelMenu);
            this.Name = "StartMenu";
            this.Size = new System.Drawing.Size(882, 102);
            this.panelMenu.ResumeLayout(false);
            this.panelMenu.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picReceive)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picMark)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picTypeMail)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSendReceive)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picReply)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picNew)).EndInit();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Panel panelMenu;
        private System.Windows.Forms.PictureBox picNew;
        private System.Windows.Forms.PictureBox picReceive;
        private System.Windows.Forms.PictureBox picMark;
        private System.Windows.Forms.PictureBox picTypeMail;
        private System.Windows.Forms.PictureBox picReply;
        private System.Windows.Forms.PictureBox picSendReceive;
    }
}
