/*
 * Checks that there are exactly four arguments and that the last two parse as integers, showing a
 * usage message and exiting otherwise, before running the conversion dialog.
 */
using System;
using System.Windows.Forms;

namespace IfcConverter
{
    static class Program
    {
        /// <summary>
        /// 引数: 構造物名, 出力パス(拡張子なし), ダイアログ中心X, 中心Y
        /// </summary>
        [STAThread]
        static void Main(string[] args)
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            int x, y;
            if (args.Length != 4 || !int.TryParse(args[2], out x) || !int.TryParse(args[3], out y))
            {
                MessageBox.Show("使い方: IfcConverter.exe 構造物名 出力パス(拡張子なし) 中心X 中心Y", "IfcConverter");
                return;
            }
            Application.Run(new MainForm(args));
        }
    }
}
