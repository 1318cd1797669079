namespace OutLook
{
    partial class MainMail
    {
        /// <summary>
        /// 必需的设计器变量。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 清理所有正在使用的资源。
        /// </summary>
        /// <param name="disposing">如果应释放托管资源，为 true；否则为 false。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows 窗体设计器生成的代码

        /// <summary>
        /// 设计器支持所需的方法 - 不要
        /// 使用代码编辑器修改此方法的内容。
        /// </summary>
        private void InitializeComponent()
        {
            this.startMenu1 = new OutLook.StartMenu();
            this.sendReceive1 = new OutLook.SendReceive();
            this.listViewMail = new System.Windows.Forms.ListView();
            this.columnSender = new System.Windows.Forms.ColumnHeader();
            this.columnTitle = new System.Windows.Forms.ColumnHeader();
            this.SuspendLayout();
            // 
            // startMenu1
            // 
            this.startMenu1.Dock = System.Windows.Forms.DockStyle.Top;
            this.startMenu1.Location = new System.Drawing.Point(0, 0);
            this.startMenu1.Name = "startMenu1";
            this.startMenu1.Size = new System.Drawing.Size(882, 102);
            this.startMenu1.TabIndex = 0;
            // 
            // sendReceive1
            // 
            this.sendReceive1.Dock = System.Windows.Forms.DockStyle.Top;
            this.sendReceive1.Location = new System.Drawing.Point(0, 102);
            this.sendReceive1.Name = "sendReceive1";
            this.sendReceive1.Size = new System.Drawing.Size(882, 102);
            this.sendReceive1.TabIndex = 1;
            // 
            // listViewMail
            // 
            this.listViewMail.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.columnSender,
            this.columnTitle});
            this.listViewMail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.listViewMail.FullRowSelect = true;
            this.listViewMail.Location = new System.Drawing.Point(0, 204);
            this.listViewMail.Name = "listViewMail";
            this.listViewMail.Size = new System.Drawing.Size(882, 300);
            this.listViewMail.TabIndex = 2;
            this.listViewMail.View = System.Windows.Forms.View.Details;
            // 
            // columnSender
            // 
            this.columnSender.Text = "发件人";
            this.columnSender.Width = 250;
            // 
            // columnTitle
            // 
            this.columnTitle.Text = "主题";
            this.columnTitle.Width = 600;
            // 
            // MainMail
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(882, 504);
            this.Controls.Add(this.listViewMail);
            this.Controls.Add(this.sendReceive1);
            this.Controls.Add(this.startMenu1);
            this.Name = "MainMail";
            this.Text = "MainMail";
            this.ResumeLayout(false);

        }

        #endregion

        private OutLook.StartMenu startMenu1;
        private OutLook.SendReceive sendReceive1;
        private System.Windows.Forms.ListView listViewMail;
        private System.Windows.Forms.ColumnHeader columnSender;
        private System.Windows.Forms.ColumnHeader columnTitle;
    }
}
