/*
 * Test helpers that reach private fields and protected event methods by reflection, plus the two
 * exercise lines that every test starts from.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace OutLook.Tests
{
    /// <summary>
    /// Reaches the program's private controls and raises their events as a user's input would.
    /// </summary>
    static class Ui
    {
        public const string Exercise = "iswrite|t@mail.example|s@mail.example|cc@mail.example|会议通知|明天开会|agenda.txt||0|e1,e2,e3,e4,e5|1,2,3,4,5";
        public const string Received = "isreceive|o@mail.example|s@mail.example||欢迎|欢迎使用||||0||0";

        public static List<OutTInfo> Exercises()
        {
            // Replaces the shared list and returns it, so a test can change the same OutTInfo
            // objects that the forms read.
            return DataClass.OutModels = new List<OutTInfo> { new OutTInfo(Exercise), new OutTInfo(Received) };
        }

        public static T Field<T>(object owner, string name)
        {
            // Finds private fields declared on the owner's own type, such as the designer's
            // controls.
            return (T)owner.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(owner);
        }

        public static void Raise(object control, string method, EventArgs e)
        {
            control.GetType().GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(control, new object[] { e });
        }

        public static void Click(Control control)
        {
            Raise(control, "OnClick", EventArgs.Empty);
        }

        /// <summary>
        /// Closes each modal window as it opens; the timer ticks inside the modal window's loop.
        /// </summary>
        public static Timer CloseModals()
        {
            Timer timer = new Timer { Interval = 50, Enabled = true };
            timer.Tick += (s, e) =>
            {
                // ToList copies the modal forms first, because closing a form changes OpenForms
                // while it is being enumerated.
                foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Modal).ToList()) f.Close();
            };
            return timer;
        }
    }
}
