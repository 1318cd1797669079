using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;

namespace OutLook
{
    static class Program
    {
        /// <summary>
        /// 应用程序的主入口点。Reads the exercise file named by the first argument, one OutTInfo a
        /// line; its folder is the user's folder. When the main window closes, prints each
        /// exercise's type and score for the exercise host.
        /// </summary>
        [STAThread]
        static void Main(string[] args)
        {
            DataClass.OutModels = new List<OutTInfo>();
            foreach (string line in File.ReadAllLines(args[0]))
            {
                DataClass.OutModels.Add(new OutTInfo(line));
            }
            DataClass.UserDir = Path.GetDirectoryName(Path.GetFullPath(args[0]));
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new MainMail());
            foreach (OutTInfo o in DataClass.OutModels)
            {
                Console.WriteLine(o.type + " " + o.GetScore());
            }
        }
    }
}
