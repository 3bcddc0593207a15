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
            Application.Run(new MainForm());
        }
    }
}
