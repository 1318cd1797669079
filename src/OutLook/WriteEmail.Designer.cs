using System;
using System.Windows.Forms;

namespace OutLook
{
    public class WriteEmail:Form {
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem menuPersonInfo;
        private System.Windows.Forms.ToolBar toolBarMail;
        private System.Windows.Forms.ToolBarButton toolBarButtonSend;
        private System.Windows.Forms.ImageList imageList1;
        private System.Windows.Forms.ToolBarButton toolBarButtonSaveDraft;
        private System.Windows.Forms.ToolBarButton toolBarButtonPrint;
        private System.Windows.Forms.ToolBarButton toolBarButtonPreview;
        private System.Windows.Forms.ToolBarButton toolBarButtonClose;
        private System.Windows.Forms.ToolBarButton toolBarButtonReceiver;
        private System.Windows.Forms.ToolBarButton toolBarButtonContacter;
        private System.Windows.Forms.ToolBarButton toolBarButtonAddAttach;
        private System.Windows.Forms.ToolBarButton toolBarButtonReadAfter;
        private System.Windows.Forms.ToolBarButton toolBarButtonNormal;
        private System.Windows.Forms.ToolBarButton toolBarButtonImport;
        private System.Windows.Forms.ToolBarButton toolBarButtonSepa1;
        private System.Windows.Forms.ToolBarButton toolBarButtonSepa2;
        private System.Windows.Forms.ToolBarButton toolBarButtonExport;
        private System.Windows.Forms.ToolBarButton toolBarButtonSepa3;
        private System.Windows.Forms.ToolBarButton toolBarButtonSepa4;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.TextBox textBoxAttachment;
        private System.Windows.Forms.Label labelAttachment;
        private System.Windows.Forms.TextBox textBoxAbout;
        private System.Windows.Forms.Label labelAbout;
        private System.Windows.Forms.TextBox textBoxSecondReceiver;
        private System.Windows.Forms.Label labelSecondReceiver;
        private System.Windows.Forms.TextBox textBoxFirstReceiver;
        private System.Windows.Forms.Label labelFirstReceiver;
        private System.Windows.Forms.TextBox textBoxContent;
        private System.Windows.Forms.PictureBox pictureBoxWrite;
        private System.Windows.Forms.ToolStripMenuItem toolStripLabelSend;
        private System.Windows.Forms.ToolStripMenuItem toolStripLabelRead;
        private System.Windows.Forms.ToolStripMenuItem toolStripLabelSent;
        private System.Windows.Forms.ToolStripMenuItem toolStripLabelDraf;
        private System.Windows.Forms.ToolStripMenuItem toolStripLabelTrash;
        private System.Windows.Forms.ToolStripMenuItem toolStripLabelFile;
        private System.Windows.Forms.ToolStripMenuItem toolStripLabelRuleSetting;
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.OpenFileDialog openFileDialog1;
        private System.Windows.Forms.ToolStripMenuItem toolStripLabelAbout;
        private string strSender;
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(WriteEmail));
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.menuPersonInfo = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripLabelAbout = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripLabelSend = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripLabelRead = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripLabelSent = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripLabelDraf = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripLabelTrash = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripLabelFile = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripLabelRuleSetting = new System.Windows.Forms.ToolStripMenuItem();
            this.toolBarMail = new System.Windows.Forms.ToolBar();
            this.toolBarButtonSend = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonSepa1 = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonSaveDraft = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonPrint = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonPreview = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonClose = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonSepa2 = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonReceiver = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonContacter = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonSepa3 = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonAddAttach = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonReadAfter = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonSepa4 = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonNormal = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonImport = new System.Windows.Forms.ToolBarButton();
            this.toolBarButtonExport = new System.Windows.Forms.ToolBarButton();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.panel1 = new System.Windows.Forms.Panel();
            this.button1 = new System.Windows.Forms.Button();
            this.textBoxContent = new System.Windows.Forms.TextBox();
            this.pictureBoxWrite = new System.Windows.Forms.PictureBox();
            this.textBoxAttachment = new System.Windows.Forms.TextBox();
            this.labelAttachment = new System.Windows.Forms.Label();
            this.textBoxAbout = new System.Windows.Forms.TextBox();
            this.labelAbout = new System.Windows.Forms.Label();
            this.textBoxSecondReceiver = new System.Windows.Forms.TextBox();
            this.labelSecondReceiver = new System.Windows.Forms.Label();
            this.textBoxFirstReceiver = new System.Windows.Forms.TextBox();
            this.labelFirstReceiver = new System.Windows.Forms.Label();
            this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            this.menuStrip1.SuspendLayout();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)this.pictureBoxWrite).BeginInit();
            this.SuspendLayout();

            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuPersonInfo,
            this.toolStripLabelSend,
            this.toolStripLabelRead,
            this.toolStripLabelSent,
            this.toolStripLabelDraf,
            this.toolStripLabelTrash,
            this.toolStripLabelFile,
            this.toolStripLabelRuleSetting});
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(815, 25);
            this.menuStrip1.TabIndex = 0;
            this.menuStrip1.Text = "menuStrip1";

            this.menuPersonInfo.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripLabelAbout});
            this.menuPersonInfo.Name = "menuPersonInfo";
            this.menuPersonInfo.Size = new System.Drawing.Size(74, 21);
            this.menuPersonInfo.Text = "关于程序(&S)";

            this.toolStripLabelAbout.Name = "toolStripLabelAbout";
            this.toolStripLabelAbout.Size = new System.Drawing.Size(68, 22);

            this.toolStripLabelSend.Name = "toolStripLabelSend";
            this.toolStripLabelSend.Size = new System.Drawing.Size(59, 21);
            this.toolStripLabelSend.Text = "发送邮件";

            this.toolStripLabelRead.Name = "toolStripLabelRead";
            this.toolStripLabelRead.Size = new System.Drawing.Size(60, 21);
            this.toolStripLabelRead.Text = "收件箱(&I)";

            this.toolStripLabelSent.Name = "toolStripLabelSent";
            this.toolStripLabelSent.Size = new System.Drawing.Size(56, 21);
            this.toolStripLabelSent.Text = "已发送";

            this.toolStripLabelDraf.Name = "toolStripLabelDraf";
            this.toolStripLabelDraf.Size = new System.Drawing.Size(62, 21);
            this.toolStripLabelDraf.Text = "草稿箱(&A)";

            this.toolStripLabelTrash.Name = "toolStripLabelTrash";
            this.toolStripLabelTrash.Size = new System.Drawing.Size(59, 21);
            this.toolStripLabelTrash.Text = "垃圾箱(&C)";

            this.toolStripLabelFile.Name = "toolStripLabelFile";
            this.toolStripLabelFile.Size = new System.Drawing.Size(64, 21);
            this.toolStripLabelFile.Text = "文件传输(&F)";

            this.toolStripLabelRuleSetting.Name = "toolStripLabelRuleSetting";
            this.toolStripLabelRuleSetting.Size = new System.Drawing.Size(61, 21);
            this.toolStripLabelRuleSetting.Text = "邮件规则";

            this.toolBarMail.Appearance = System.Windows.Forms.ToolBarAppearance.Flat;
            this.toolBarMail.Buttons.AddRange(new System.Windows.Forms.ToolBarButton[] {
            this.toolBarButtonSend,
            this.toolBarButtonSepa1,
            this.toolBarButtonSaveDraft,
            this.toolBarButtonPrint,
            this.toolBarButtonPreview,
            this.toolBarButtonClose,
            this.toolBarButtonSepa2,
            this.toolBarButtonReceiver,
            this.toolBarButtonContacter,
            this.toolBarButtonSepa3,
            this.toolBarButtonAddAttach,
            this.toolBarButtonReadAfter,
            this.toolBarButtonSepa4,
            this.toolBarButtonNormal,
            this.toolBarButtonImport,
            this.toolBarButtonExport});
            this.toolBarMail.ButtonSize = new System.Drawing.Size(65, 51);
            this.toolBarMail.DropDownArrows = true;
            this.toolBarMail.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.toolBarMail.ImageList = this.imageList1;
            this.toolBarMail.Location = new System.Drawing.Point(0, 25);
            this.toolBarMail.Name = "toolBarMail";
            this.toolBarMail.ShowToolTips = true;
            this.toolBarMail.Size = new System.Drawing.Size(815, 57);
            this.toolBarMail.TabIndex = 2;
            this.toolBarMail.ButtonClick += new System.Windows.Forms.ToolBarButtonClickEventHandler(this.toolBarMail_ButtonClick);

            this.toolBarButtonSend.ImageIndex = 0;
            this.toolBarButtonSend.Name = "toolBarButtonSend";
            this.toolBarButtonSend.Text = "发送";

            this.toolBarButtonSepa1.ImageKey = "";
            this.toolBarButtonSepa1.Name = "toolBarButtonSepa1";
            this.toolBarButtonSepa1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;

            this.toolBarButtonSaveDraft.ImageIndex = 1;
            this.toolBarButtonSaveDraft.Name = "toolBarButtonSaveDraft";
            this.toolBarButtonSaveDraft.Text = "存草稿";

            this.toolBarButtonPrint.ImageIndex = 2;
            this.toolBarButtonPrint.Name = "toolBarButtonPrint";
            this.toolBarButtonPrint.Text = "打印";

            this.toolBarButtonPreview.ImageIndex = 3;
            this.toolBarButtonPreview.Name = "toolBarButtonPreview";
            this.toolBarButtonPreview.Text = "预览";

            this.toolBarButtonClose.ImageIndex = 4;
            this.toolBarButtonClose.Name = "toolBarButtonClose";
            this.toolBarButtonClose.Text = "关闭";

            this.toolBarButtonSepa2.Name = "toolBarButtonSepa2";
            this.toolBarButtonSepa2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;

            this.toolBarButtonReceiver.ImageIndex = 5;
            this.toolBarButtonReceiver.Name = "toolBarButtonReceiver";
            this.toolBarButtonReceiver.Text = "收件人簿";

            this.toolBarButtonContacter.ImageIndex = 6;
            this.toolBarButtonContacter.Name = "toolBarButtonContacter";
            this.toolBarButtonContacter.Text = "通讯录簿";

            this.toolBarButtonSepa3.Name = "toolBarButtonSepa3";
            this.toolBarButtonSepa3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;

            this.toolBarButtonAddAttach.ImageIndex = 7;
            this.toolBarButtonAddAttach.Name = "toolBarButtonAddAttach";
            this.toolBarButtonAddAttach.Text = "添加附件";

            this.toolBarButtonReadAfter.ImageIndex = 8;
            this.toolBarButtonReadAfter.Name = "toolBarButtonReadAfter";
            this.toolBarButtonReadAfter.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton;
            this.toolBarButtonReadAfter.Text = "阅读后";
            
            this.toolBarButtonSepa4.Name = "toolBarButtonSepa4";
            this.toolBarButtonSepa4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;

            this.toolBarButtonNormal.ImageIndex = 9;
            this.toolBarButtonNormal.Name = "toolBarButtonNormal";
            this.toolBarButtonNormal.Text = "标准";

            this.toolBarButtonImport.ImageIndex = 10;
            this.toolBarButtonImport.Name = "toolBarButtonImport";
            this.toolBarButtonImport.Text = "格式导入";

            this.toolBarButtonExport.ImageIndex = 11;
            this.toolBarButtonExport.Name = "toolBarButtonExport";
            this.toolBarButtonExport.Text = "格式导出";

            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "");
            this.imageList1.Images.SetKeyName(1, "order.gif");
            this.imageList1.Images.SetKeyName(2, "order.gif");
            this.imageList1.Images.SetKeyName(3, "order.gif");
            this.imageList1.Images.SetKeyName(4, "order.gif");
            this.imageList1.Images.SetKeyName(5, "order.gif");
            this.imageList1.Images.SetKeyName(6, "order.gif");
            this.imageList1.Images.SetKeyName(7, "order.gif");
            this.imageList1.Images.SetKeyName(8, "order.gif");
            this.imageList1.Images.SetKeyName(9, "order.gif");
            this.imageList1.Images.SetKeyName(10, "order.gif");
            this.imageList1.Images.SetKeyName(11, "order.gif");
            
            this.panel1.Controls.Add(this.button1);
            this.panel1.Controls.Add(this.textBoxContent);
            this.panel1.Controls.Add(this.pictureBoxWrite);
            this.panel1.Controls.Add(this.textBoxAttachment);
            this.panel1.Controls.Add(this.labelAttachment);
            this.panel1.Controls.Add(this.textBoxAbout);
            this.panel1.Controls.Add(this.labelAbout);
            this.panel1.Controls.Add(this.textBoxSecondReceiver);
            this.panel1.Controls.Add(this.labelSecondReceiver);
            this.panel1.Controls.Add(this.textBoxFirstReceiver);
            this.panel1.Controls.Add(this.labelFirstReceiver);
            this.panel1.Location = new System.Drawing.Point(2, 86);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(813, 452);
            this.panel1.TabIndex = 3;
            this.button1.Location = new System.Drawing.Point(627, 122);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(89, 28);
            this.button1.TabIndex = 4;
            this.button1.Text = "浏 览";
            this.button1.UseVisualStyleBackColor = true;
            this.button1.Click += new System.EventHandler(this.button1_Click);

            this.textBoxContent.Location = new System.Drawing.Point(3, 154);
            this.textBoxContent.Multiline = true;
            this.textBoxContent.Name = "textBoxContent";
            this.textBoxContent.Size = new System.Drawing.Size(807, 298);
            this.textBoxContent.TabIndex = 3;

            this.pictureBoxWrite.Image = OutLook.Properties.Resources.write;
            this.pictureBoxWrite.Location = new System.Drawing.Point(3, 122);
            this.pictureBoxWrite.Name = "label4";
            this.pictureBoxWrite.Size = new System.Drawing.Size(605, 26);
            this.pictureBoxWrite.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.pictureBoxWrite.TabIndex = 2;
            this.pictureBoxWrite.TabStop = false;

            this.textBoxAttachment.Enabled = false;
            this.textBoxAttachment.Location = new System.Drawing.Point(91, 95);
            this.textBoxAttachment.Name = "textBoxAttachment";
            this.textBoxAttachment.Size = new System.Drawing.Size(713, 21);
            this.textBoxAttachment.TabIndex = 1;

            this.labelAttachment.AutoSize = true;
            this.labelAttachment.Location = new System.Drawing.Point(36, 95);
            this.labelAttachment.Name = "label3";
            this.labelAttachment.Size = new System.Drawing.Size(35, 12);
            this.labelAttachment.TabIndex = 0;
            this.labelAttachment.Text = "附 件";

            this.textBoxAbout.Location = new System.Drawing.Point(91, 68);
            this.textBoxAbout.Name = "textBoxAbout";
            this.textBoxAbout.Size = new System.Drawing.Size(713, 21);
            this.textBoxAbout.TabIndex = 1;

            this.labelAbout.AutoSize = true;
            this.labelAbout.Location = new System.Drawing.Point(36, 71);
            this.labelAbout.Name = "label2";
            this.labelAbout.Size = new System.Drawing.Size(35, 12);
            this.labelAbout.TabIndex = 0;
            this.labelAbout.Text = "主 题";

            this.textBoxSecondReceiver.Location = new System.Drawing.Point(91, 41);
            this.textBoxSecondReceiver.Name = "textBoxSecondReceiver";
            this.textBoxSecondReceiver.Size = new System.Drawing.Size(713, 21);
            this.textBoxSecondReceiver.TabIndex = 1;
            
            this.labelSecondReceiver.Image = ((System.Drawing.Image)(resources.GetObject("label2.Image")));
            this.labelSecondReceiver.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelSecondReceiver.Location = new System.Drawing.Point(14, 43);
            this.labelSecondReceiver.Name = "label1";
            this.labelSecondReceiver.Size = new System.Drawing.Size(58, 12);
            this.labelSecondReceiver.TabIndex = 0;
            this.labelSecondReceiver.Text = "抄  送";
            this.labelSecondReceiver.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            
            this.textBoxFirstReceiver.Location = new System.Drawing.Point(91, 14);
            this.textBoxFirstReceiver.Name = "textBoxFirstReceiver";
            this.textBoxFirstReceiver.Size = new System.Drawing.Size(713, 21);
            this.textBoxFirstReceiver.TabIndex = 0;
            
            this.labelFirstReceiver.Image = ((System.Drawing.Image)(resources.GetObject("label1.Image")));
            this.labelFirstReceiver.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labelFirstReceiver.Location = new System.Drawing.Point(14, 16);
            this.labelFirstReceiver.Name = "label1";
            this.labelFirstReceiver.Size = new System.Drawing.Size(71, 12);
            this.labelFirstReceiver.TabIndex = 0;
            this.labelFirstReceiver.Text = "收件人 to";
            this.labelFirstReceiver.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            
            this.openFileDialog1.FileName = "openFileDialog1";
            
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(815, 539);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.toolBarMail);
            this.Controls.Add(this.menuStrip1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MainMenuStrip = this.menuStrip1;
            this.MaximizeBox = false;
            this.Name = "WriteMail";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "WriteMail";
            this.Load += new System.EventHandler(this.WriteEmail_Load);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.WriteEmail_FormClosed);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxWrite)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        public WriteEmail() {
            InitializeComponent();
        }

        public WriteEmail(string strSender) {
            InitializeComponent();
            this.strSender = strSender;
        }

        #region Event

        private void toolBarMail_ButtonClick(object sender, ToolBarButtonClickEventArgs e) {
            OutTInfo outForm = DataClass.OutModels.Find(o => o.type.ToLower() == "iswrite");
            if (outForm==null) return;
            switch (e.Button.Text) {
                case "发送":
                    {
                        if ((outForm.receiver.Replace(" ", "").Replace("\r", "").Replace("\n", "").Replace("\t", "").Replace("\f", "")==textBoxFirstReceiver.Text.Replace(" ", "").Replace("\r", "").Replace("\n", "").Replace("\t", "").Replace("\f", ""))){
                          outForm.UserScore[0] = outForm.points[0];
                        }
                        if (outForm.CC.Replace(" ", "").Replace("\r", "").Replace("\n", "").Replace("\t", "").Replace("\f", "") == textBoxSecondReceiver.Text.Replace(" ", "").Replace("\r", "").Replace("\n", "").Replace("\t", "").Replace("\f", ""))
                        {
                            outForm.UserScore[1] = outForm.points[1];
                        }
                        if (outForm.Title.Replace(" ", "").Replace("\r", "").Replace("\n", "").Replace("\t", "").Replace("\f", "") == textBoxAbout.Text.Replace("Re:", "").Replace("FW:", "").Replace(" ", "").Replace("\r", "").Replace("\n", "").Replace("\t", "").Replace("\f", ""))
                        {
                            outForm.UserScore[2] = outForm.points[2];
                        }
                        if (textBoxContent.Text.Replace(" ", "").Replace("\r", "").Replace("\n", "").Replace("\t", "").Replace("\f", "").Contains(outForm.content.Replace(" ", "").Replace("\r", "").Replace("\n", "").Replace("\t", "").Replace("\f", "")))
                        {
                            outForm.UserScore[3] = outForm.points[3];
                        }
                        if (outForm.FileName.TrimEnd(',').ToLower() == textBoxAttachment.Text.TrimEnd(',').ToLower())
                        {
                            outForm.UserScore[4] = outForm.points[4];
                        }
                        this.Close();
                        break;
                    }
                case "添加附件":
                    {
                        int j;
                        string path;
                        j = outForm.FileName.LastIndexOf(@"/");
                        path = j == -1 ? "" : outForm.FileName.Substring(0, j);
                        path = path.Length == 0 ? DataClass.UserDir : outForm.FileName.Substring(0, outForm.FileName.LastIndexOf(@"/"));
                        openFileDialog1.FileName = "";
                        openFileDialog1.InitialDirectory = path;
                        if (openFileDialog1.ShowDialog() == DialogResult.OK)
                        {
                            string filename;
                            filename = openFileDialog1.FileName;
                            filename = filename.Substring(filename.LastIndexOfAny(new char[] { '/', '\\' }) + 1);
                            textBoxAttachment.Text += (filename + ",");
                        }
                    }
                    break;
            }
        }

        private void WriteEmail_Load(object sender, EventArgs e){
            OutTInfo outForm = DataClass.OutModels.Find(o => o.type.ToLower() == "iswrite");
            if (outForm == null)    
                return;
            if (strSender == null)
                return;
            switch (strSender){
                case "转发": {
                    textBoxAbout.Text = "FW:" + outForm.Title; 
                    textBoxContent.Text = outForm.content;

                    break;
                }
                case "回复": {
                    textBoxFirstReceiver.Text = outForm.receiver;
                    textBoxAbout.Text = "Re:" + outForm.Title;
                    break;
                }
                case "答复所有人": {
                    textBoxFirstReceiver.Text = outForm.receiver;
                    textBoxSecondReceiver.Text = outForm.CC;
                    textBoxAbout.Text = "Re:" + outForm.Title;
                    break;
                }
            }
        }

        private void button1_Click(object sender, EventArgs e){
            textBoxAttachment.Text = "";
        }

        private void WriteEmail_FormClosed(object sender, FormClosedEventArgs e){
            MainMail.Sthis.WindowState = FormWindowState.Normal;
        }

        #endregion
    }
}
