/*
 * Opens WriteEmail on the first exercise, fills its fields, presses toolbar buttons by their text,
 * and checks the scores, prefills and dialog folders that result. The MainMail built for each test
 * starts minimized, so a test can see WriteEmail restore it.
 */
using System.Windows.Forms;
using Xunit;

namespace OutLook.Tests
{
    public class WriteEmailTests
    {
        /// <summary>
        /// The same object as DataClass.OutModels[0], so whatever WriteEmail scores or reads shows
        /// up here.
        /// </summary>
        private readonly OutTInfo exercise = Ui.Exercises()[0];
        private readonly MainMail main = new MainMail { WindowState = FormWindowState.Minimized };

        private WriteEmail Open(string kind)
        {
            WriteEmail form = new WriteEmail(kind);
            form.Show();
            return form;
        }

        private static void Fill(WriteEmail form, string to, string cc, string subject, string body, string attachment)
        {
            Ui.Field<TextBox>(form, "textBoxFirstReceiver").Text = to;
            Ui.Field<TextBox>(form, "textBoxSecondReceiver").Text = cc;
            Ui.Field<TextBox>(form, "textBoxAbout").Text = subject;
            Ui.Field<TextBox>(form, "textBoxContent").Text = body;
            Ui.Field<TextBox>(form, "textBoxAttachment").Text = attachment;
        }

        private static void Press(WriteEmail form, string button)
        {
            ToolBar bar = Ui.Field<ToolBar>(form, "toolBarMail");
            foreach (ToolBarButton b in bar.Buttons)
            {
                // OnButtonClick is protected; a text that matches no button presses nothing.
                if (b.Text == button) Ui.Raise(bar, "OnButtonClick", new ToolBarButtonClickEventArgs(b));
            }
        }

        [Fact]
        public void Send_ScoresEachRightField_ClosesAndRestoresMainMail()
        {
            WriteEmail form = Open("回复");
            // Surrounding whitespace, inner spaces and line breaks, letter case and the trailing
            // comma all differ from the exercise, yet each of the five points is expected.
            Fill(form, " s@mail.example\r\n", "cc@mail.example", "Re: 会议通知", "各位：\r\n明天 开会。", "Agenda.txt,");
            Press(form, "发送");
            Assert.Equal(new[] { "1", "2", "3", "4", "5" }, exercise.UserScore);
            Assert.True(form.IsDisposed);
            Assert.Equal(FormWindowState.Normal, main.WindowState);
        }

        [Fact]
        public void Send_LeavesEachWrongFieldUnscored()
        {
            WriteEmail form = Open(null);
            // Each field is wrong: the sender instead of the receiver, no CC, a shortened title, a
            // different body and a different extension.
            Fill(form, "t@mail.example", "", "会议", "后天开会", "agenda.doc,");
            Press(form, "发送");
            Assert.Equal(new[] { "0", "0", "0", "0", "0" }, exercise.UserScore);
            Assert.True(form.IsDisposed);
        }

        /// <summary>
        /// "转发" prefixes FW: and copies the body, both replies address the receiver, only "答复所有人"
        /// adds the CC, and null leaves every field empty.
        /// </summary>
        [Theory]
        [InlineData("转发", "", "", "FW:会议通知", "明天开会")]
        [InlineData("回复", "s@mail.example", "", "Re:会议通知", "")]
        [InlineData("答复所有人", "s@mail.example", "cc@mail.example", "Re:会议通知", "")]
        [InlineData(null, "", "", "", "")]
        public void Load_PrefillsByKind(string kind, string to, string cc, string subject, string body)
        {
            WriteEmail form = Open(kind);
            Assert.Equal(new[] { to, cc, subject, body }, new[] { Ui.Field<TextBox>(form, "textBoxFirstReceiver").Text,
                Ui.Field<TextBox>(form, "textBoxSecondReceiver").Text, Ui.Field<TextBox>(form, "textBoxAbout").Text, Ui.Field<TextBox>(form, "textBoxContent").Text });
            form.Close();
        }

        [Theory]
        [InlineData("/srv/exercise/agenda.txt", "/srv/exercise")]
        [InlineData("agenda.txt", "/srv/user")]
        public void AddAttachment_StartsInTheExerciseFolder_ElseTheUserFolder(string file, string folder)
        {
            // A rooted FileName makes the dialog start in its folder; a bare name falls back to
            // DataClass.UserDir.
            exercise.FileName = file;
            DataClass.UserDir = "/srv/user";
            WriteEmail form = Open(null);
            // The dialog runs modally, so the timer closes it from inside its loop; the using
            // block stops the timer once Press returns, and a closed dialog adds no attachment.
            using (Ui.CloseModals())
            {
                Press(form, "添加附件");
            }
            Assert.Equal(folder, Ui.Field<OpenFileDialog>(form, "openFileDialog1").InitialDirectory);
            Assert.Equal("", Ui.Field<TextBox>(form, "textBoxAttachment").Text);
            form.Close();
        }

        [Fact]
        public void Browse_ClearsTheAttachments()
        {
            WriteEmail form = Open(null);
            Ui.Field<TextBox>(form, "textBoxAttachment").Text = "agenda.txt,";
            // The button clears the attachment list rather than adding to it.
            Ui.Field<Button>(form, "button1").PerformClick();
            Assert.Equal("", Ui.Field<TextBox>(form, "textBoxAttachment").Text);
            form.Close();
        }
    }
}
