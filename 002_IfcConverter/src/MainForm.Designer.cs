namespace IfcConverter
{
    partial class MainForm
    {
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
            this.components = new System.ComponentModel.Container();
            this.label4 = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.progressBar1 = new System.Windows.Forms.ProgressBar();
            this.label2 = new System.Windows.Forms.Label();
            this.progressBar2 = new System.Windows.Forms.ProgressBar();
            this.label1 = new System.Windows.Forms.Label();
            this.button1 = new System.Windows.Forms.Button();
            this.backgroundWorker1 = new System.ComponentModel.BackgroundWorker();
            this.SuspendLayout();
            // label4: 構造物名
            this.label4.Location = new System.Drawing.Point(12, 9);
            this.label4.Size = new System.Drawing.Size(456, 18);
            // label5: 出力ファイル
            this.label5.Location = new System.Drawing.Point(12, 29);
            this.label5.Size = new System.Drawing.Size(456, 18);
            // label3: 処理中の工程
            this.label3.Location = new System.Drawing.Point(12, 55);
            this.label3.Size = new System.Drawing.Size(456, 18);
            this.progressBar1.Location = new System.Drawing.Point(12, 75);
            this.progressBar1.Size = new System.Drawing.Size(456, 20);
            // label2: 部品の進捗
            this.label2.Location = new System.Drawing.Point(12, 103);
            this.label2.Size = new System.Drawing.Size(456, 18);
            this.progressBar2.Location = new System.Drawing.Point(12, 123);
            this.progressBar2.Size = new System.Drawing.Size(456, 20);
            // label1: 結果
            this.label1.Location = new System.Drawing.Point(12, 153);
            this.label1.Size = new System.Drawing.Size(360, 60);
            this.button1.Enabled = false;
            this.button1.Location = new System.Drawing.Point(378, 155);
            this.button1.Size = new System.Drawing.Size(90, 28);
            this.button1.Text = "閉じる";
            this.button1.Click += new System.EventHandler(this.button1_Click);
            this.backgroundWorker1.WorkerReportsProgress = true;
            this.backgroundWorker1.DoWork += new System.ComponentModel.DoWorkEventHandler(this.backgroundWorker1_DoWork);
            this.backgroundWorker1.ProgressChanged += new System.ComponentModel.ProgressChangedEventHandler(this.backgroundWorker1_ProgressChanged);
            this.backgroundWorker1.RunWorkerCompleted += new System.ComponentModel.RunWorkerCompletedEventHandler(this.backgroundWorker1_RunWorkerCompleted);
            // MainForm
            this.ClientSize = new System.Drawing.Size(480, 220);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.progressBar1);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.progressBar2);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.button1);
            this.ControlBox = false;
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
            this.Text = "IfcConverter";
            this.Shown += new System.EventHandler(this.MainForm_Shown);
            this.ResumeLayout(false);
        }
    }
}
