/*
 * Drives MainMail and its two menu controls by raising clicks and mouse events through reflection,
 * and runs the entry point end to end. Each test starts from the two exercises that Ui.Exercises
 * puts in DataClass.OutModels, so the listed mails, the reply subject and the printed scores all
 * come from them.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace OutLook.Tests
{
    public class MainMailTests
    {
        public MainMailTests()
        {
            // xUnit builds a new instance for each test, so this resets the shared list before
            // every test.
            Ui.Exercises();
        }

        [Fact]
        public void StartMenu_RaisesReceiveMail_AndWriteMailEachOnItsOwn()
        {
            StartMenu menu = new StartMenu();
            PictureBox newMail = Ui.Field<PictureBox>(menu, "picNew");
            List<object> raised = new List<object>();
            // With only WriteMail set, the first click must reach it alone and pass the PictureBox
            // as sender, whose Name MainMail.WriteMail reads.
            menu.WriteMail = (o, e) => raised.Add(o);
            Ui.Click(newMail);
            Assert.Equal(new object[] { newMail }, raised);
            menu.ReceiveMail = (o, e) => raised.Add(o);
            Ui.Click(Ui.Field<PictureBox>(menu, "picSendReceive"));
            // The send/receive button passes the menu itself as sender, not the PictureBox.
            Assert.Equal(new object[] { newMail, menu }, raised);
        }

        [Fact]
        public void Hover_ShowsAnImage_AndLeavingClearsIt()
        {
            PictureBox reply = Ui.Field<PictureBox>(new StartMenu(), "picReply");
            PictureBox receive = Ui.Field<PictureBox>(new SendReceive(), "pictureBox1");
            foreach (PictureBox button in new[] { reply, receive })
            {
                // The same enter-then-leave check runs on a StartMenu button and a SendReceive
                // button.
                Ui.Raise(button, "OnMouseMove", new MouseEventArgs(MouseButtons.None, 0, 1, 1, 0));
                Assert.NotNull(button.Image);
                Ui.Raise(button, "OnMouseLeave", EventArgs.Empty);
                Assert.Null(button.Image);
            }
        }

        [Fact]
        public void SendReceive_ListsTheReceivedMails()
        {
            MainMail main = new MainMail();
            Ui.Click(Ui.Field<PictureBox>(Ui.Field<SendReceive>(main, "sendReceive1"), "pictureBox1"));
            Assert.Equal(new[] { "t@mail.example|会议通知", "o@mail.example|欢迎" },
                Ui.Field<ListView>(main, "listViewMail").Items.Cast<ListViewItem>().Select(i => i.SubItems[0].Text + "|" + i.SubItems[1].Text));
        }

        [Fact]
        public void WriteMail_MinimizesMainMail_UntilWriteEmailCloses()
        {
            MainMail main = new MainMail();
            StartMenu menu = Ui.Field<StartMenu>(main, "startMenu1");
            foreach (string button in new[] { "picReply", "picNew" })
            {
                Ui.Click(Ui.Field<PictureBox>(menu, button));
                Assert.Equal(FormWindowState.Minimized, main.WindowState);
                // Single holds because the previous pass of the loop closed its WriteEmail.
                WriteEmail write = Application.OpenForms.OfType<WriteEmail>().Single();
                // Only the reply button prefills the subject, taken from the first exercise's
                // Title.
                Assert.Equal(button == "picReply" ? "Re:会议通知" : "", Ui.Field<TextBox>(write, "textBoxAbout").Text);
                write.Close();
                Assert.Equal(FormWindowState.Normal, main.WindowState);
            }
        }

        [Fact]
        public void Start_ReadsTheExerciseFile_AndPrintsEachScoreOnExit()
        {
            string dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
            Directory.CreateDirectory(dir);
            File.WriteAllLines(Path.Combine(dir, "exercise.txt"), new[] { Ui.Exercise, Ui.Received });
            StringWriter printed = new StringWriter();
            TextWriter stdout = Console.Out;
            Console.SetOut(printed);
            string userDir = null;
            // A WinForms timer ticks on the message loop that Application.Run starts, so this runs
            // once the main window is up; disposing it first makes it fire only once.
            Timer timer = new Timer { Interval = 50, Enabled = true };
            timer.Tick += (s, e) =>
            {
                timer.Dispose();
                userDir = DataClass.UserDir;
                // 1+0+3+0+5 gives the expected "iswrite 9"; the received mail stays at 0.
                DataClass.OutModels[0].UserScore = new[] { "1", "0", "3", "0", "5" };
                // Closing the main window ends Application.Run, so Main goes on to print the
                // scores into printed.
                MainMail.Sthis.Close();
            };
            typeof(MainMail).Assembly.EntryPoint.Invoke(null, new object[] { new[] { Path.Combine(dir, "exercise.txt") } });
            Console.SetOut(stdout);
            Directory.Delete(dir, true);
            Assert.Equal(dir, userDir);
            Assert.Equal(new[] { "iswrite 9", "isreceive 0" }, printed.ToString().Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries));
        }
    }
}
