namespace NACServer_Ctrl_Sample
{
    partial class Form1
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.Button_Setup = new System.Windows.Forms.Button();
            this.Button_Shutdown = new System.Windows.Forms.Button();
            this.comboRefBox0 = new System.Windows.Forms.ComboBox();
            this.comboRefBox1 = new System.Windows.Forms.ComboBox();
            this.comboRefBox2 = new System.Windows.Forms.ComboBox();
            this.comboRefBox3 = new System.Windows.Forms.ComboBox();
            this.comboRefBox4 = new System.Windows.Forms.ComboBox();
            this.comboRefBox5 = new System.Windows.Forms.ComboBox();
            this.comboRefBox6 = new System.Windows.Forms.ComboBox();
            this.comboRefBox7 = new System.Windows.Forms.ComboBox();
            this.comboPIBox0 = new System.Windows.Forms.ComboBox();
            this.comboPIBox1 = new System.Windows.Forms.ComboBox();
            this.comboPIBox2 = new System.Windows.Forms.ComboBox();
            this.comboPIBox3 = new System.Windows.Forms.ComboBox();
            this.comboPIBox4 = new System.Windows.Forms.ComboBox();
            this.comboPIBox5 = new System.Windows.Forms.ComboBox();
            this.comboPIBox6 = new System.Windows.Forms.ComboBox();
            this.comboPIBox7 = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.labelBoard0 = new System.Windows.Forms.Label();
            this.labelBoard1 = new System.Windows.Forms.Label();
            this.labelBoard2 = new System.Windows.Forms.Label();
            this.labelBoard3 = new System.Windows.Forms.Label();
            this.labelBoard4 = new System.Windows.Forms.Label();
            this.labelBoard5 = new System.Windows.Forms.Label();
            this.labelBoard6 = new System.Windows.Forms.Label();
            this.labelBoard7 = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // Button_Setup
            // 
            this.Button_Setup.Location = new System.Drawing.Point(19, 27);
            this.Button_Setup.Name = "Button_Setup";
            this.Button_Setup.Size = new System.Drawing.Size(75, 23);
            this.Button_Setup.TabIndex = 0;
            this.Button_Setup.Text = "Start Up";
            this.Button_Setup.UseVisualStyleBackColor = true;
            this.Button_Setup.Click += new System.EventHandler(this.Button_Setup_Click);
            // 
            // Button_Shutdown
            // 
            this.Button_Shutdown.Location = new System.Drawing.Point(19, 84);
            this.Button_Shutdown.Name = "Button_Shutdown";
            this.Button_Shutdown.Size = new System.Drawing.Size(75, 23);
            this.Button_Shutdown.TabIndex = 1;
            this.Button_Shutdown.Text = "Shutdown";
            this.Button_Shutdown.UseVisualStyleBackColor = true;
            this.Button_Shutdown.Click += new System.EventHandler(this.Button_Shutdown_Click);
            // 
            // comboRefBox0
            // 
            this.comboRefBox0.FormattingEnabled = true;
            this.comboRefBox0.Location = new System.Drawing.Point(202, 39);
            this.comboRefBox0.Name = "comboRefBox0";
            this.comboRefBox0.Size = new System.Drawing.Size(59, 20);
            this.comboRefBox0.TabIndex = 2;
            // 
            // comboRefBox1
            // 
            this.comboRefBox1.FormattingEnabled = true;
            this.comboRefBox1.Location = new System.Drawing.Point(267, 39);
            this.comboRefBox1.Name = "comboRefBox1";
            this.comboRefBox1.Size = new System.Drawing.Size(59, 20);
            this.comboRefBox1.TabIndex = 3;
            // 
            // comboRefBox2
            // 
            this.comboRefBox2.FormattingEnabled = true;
            this.comboRefBox2.Location = new System.Drawing.Point(332, 39);
            this.comboRefBox2.Name = "comboRefBox2";
            this.comboRefBox2.Size = new System.Drawing.Size(59, 20);
            this.comboRefBox2.TabIndex = 4;
            // 
            // comboRefBox3
            // 
            this.comboRefBox3.FormattingEnabled = true;
            this.comboRefBox3.Location = new System.Drawing.Point(397, 39);
            this.comboRefBox3.Name = "comboRefBox3";
            this.comboRefBox3.Size = new System.Drawing.Size(59, 20);
            this.comboRefBox3.TabIndex = 5;
            // 
            // comboRefBox4
            // 
            this.comboRefBox4.FormattingEnabled = true;
            this.comboRefBox4.Location = new System.Drawing.Point(202, 120);
            this.comboRefBox4.Name = "comboRefBox4";
            this.comboRefBox4.Size = new System.Drawing.Size(59, 20);
            this.comboRefBox4.TabIndex = 6;
            // 
            // comboRefBox5
            // 
            this.comboRefBox5.FormattingEnabled = true;
            this.comboRefBox5.Location = new System.Drawing.Point(267, 120);
            this.comboRefBox5.Name = "comboRefBox5";
            this.comboRefBox5.Size = new System.Drawing.Size(59, 20);
            this.comboRefBox5.TabIndex = 7;
            // 
            // comboRefBox6
            // 
            this.comboRefBox6.FormattingEnabled = true;
            this.comboRefBox6.Location = new System.Drawing.Point(332, 120);
            this.comboRefBox6.Name = "comboRefBox6";
            this.comboRefBox6.Size = new System.Drawing.Size(59, 20);
            this.comboRefBox6.TabIndex = 8;
            // 
            // comboRefBox7
            // 
            this.comboRefBox7.FormattingEnabled = true;
            this.comboRefBox7.Location = new System.Drawing.Point(397, 120);
            this.comboRefBox7.Name = "comboRefBox7";
            this.comboRefBox7.Size = new System.Drawing.Size(59, 20);
            this.comboRefBox7.TabIndex = 9;
            // 
            // comboPIBox0
            // 
            this.comboPIBox0.FormattingEnabled = true;
            this.comboPIBox0.Location = new System.Drawing.Point(202, 65);
            this.comboPIBox0.Name = "comboPIBox0";
            this.comboPIBox0.Size = new System.Drawing.Size(59, 20);
            this.comboPIBox0.TabIndex = 13;
            // 
            // comboPIBox1
            // 
            this.comboPIBox1.FormattingEnabled = true;
            this.comboPIBox1.Location = new System.Drawing.Point(267, 65);
            this.comboPIBox1.Name = "comboPIBox1";
            this.comboPIBox1.Size = new System.Drawing.Size(59, 20);
            this.comboPIBox1.TabIndex = 12;
            // 
            // comboPIBox2
            // 
            this.comboPIBox2.FormattingEnabled = true;
            this.comboPIBox2.Location = new System.Drawing.Point(332, 65);
            this.comboPIBox2.Name = "comboPIBox2";
            this.comboPIBox2.Size = new System.Drawing.Size(59, 20);
            this.comboPIBox2.TabIndex = 11;
            // 
            // comboPIBox3
            // 
            this.comboPIBox3.FormattingEnabled = true;
            this.comboPIBox3.Location = new System.Drawing.Point(397, 65);
            this.comboPIBox3.Name = "comboPIBox3";
            this.comboPIBox3.Size = new System.Drawing.Size(59, 20);
            this.comboPIBox3.TabIndex = 10;
            // 
            // comboPIBox4
            // 
            this.comboPIBox4.FormattingEnabled = true;
            this.comboPIBox4.Location = new System.Drawing.Point(202, 146);
            this.comboPIBox4.Name = "comboPIBox4";
            this.comboPIBox4.Size = new System.Drawing.Size(59, 20);
            this.comboPIBox4.TabIndex = 17;
            // 
            // comboPIBox5
            // 
            this.comboPIBox5.FormattingEnabled = true;
            this.comboPIBox5.Location = new System.Drawing.Point(267, 146);
            this.comboPIBox5.Name = "comboPIBox5";
            this.comboPIBox5.Size = new System.Drawing.Size(59, 20);
            this.comboPIBox5.TabIndex = 16;
            // 
            // comboPIBox6
            // 
            this.comboPIBox6.FormattingEnabled = true;
            this.comboPIBox6.Location = new System.Drawing.Point(332, 146);
            this.comboPIBox6.Name = "comboPIBox6";
            this.comboPIBox6.Size = new System.Drawing.Size(59, 20);
            this.comboPIBox6.TabIndex = 15;
            // 
            // comboPIBox7
            // 
            this.comboPIBox7.FormattingEnabled = true;
            this.comboPIBox7.Location = new System.Drawing.Point(397, 146);
            this.comboPIBox7.Name = "comboPIBox7";
            this.comboPIBox7.Size = new System.Drawing.Size(59, 20);
            this.comboPIBox7.TabIndex = 14;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(131, 47);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(61, 12);
            this.label1.TabIndex = 18;
            this.label1.Text = "10MHz Ref";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(137, 73);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(53, 12);
            this.label2.TabIndex = 19;
            this.label2.Text = "PI Circuit";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(137, 154);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(53, 12);
            this.label3.TabIndex = 20;
            this.label3.Text = "PI Circuit";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(131, 128);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(61, 12);
            this.label4.TabIndex = 21;
            this.label4.Text = "10MHz Ref";
            // 
            // labelBoard0
            // 
            this.labelBoard0.AutoSize = true;
            this.labelBoard0.Location = new System.Drawing.Point(210, 24);
            this.labelBoard0.Name = "labelBoard0";
            this.labelBoard0.Size = new System.Drawing.Size(35, 12);
            this.labelBoard0.TabIndex = 22;
            this.labelBoard0.Text = "label0";
            // 
            // labelBoard1
            // 
            this.labelBoard1.AutoSize = true;
            this.labelBoard1.Location = new System.Drawing.Point(277, 24);
            this.labelBoard1.Name = "labelBoard1";
            this.labelBoard1.Size = new System.Drawing.Size(35, 12);
            this.labelBoard1.TabIndex = 23;
            this.labelBoard1.Text = "label1";
            // 
            // labelBoard2
            // 
            this.labelBoard2.AutoSize = true;
            this.labelBoard2.Location = new System.Drawing.Point(343, 24);
            this.labelBoard2.Name = "labelBoard2";
            this.labelBoard2.Size = new System.Drawing.Size(35, 12);
            this.labelBoard2.TabIndex = 24;
            this.labelBoard2.Text = "label2";
            // 
            // labelBoard3
            // 
            this.labelBoard3.AutoSize = true;
            this.labelBoard3.Location = new System.Drawing.Point(409, 24);
            this.labelBoard3.Name = "labelBoard3";
            this.labelBoard3.Size = new System.Drawing.Size(35, 12);
            this.labelBoard3.TabIndex = 25;
            this.labelBoard3.Text = "label3";
            // 
            // labelBoard4
            // 
            this.labelBoard4.AutoSize = true;
            this.labelBoard4.Location = new System.Drawing.Point(210, 105);
            this.labelBoard4.Name = "labelBoard4";
            this.labelBoard4.Size = new System.Drawing.Size(35, 12);
            this.labelBoard4.TabIndex = 26;
            this.labelBoard4.Text = "label4";
            // 
            // labelBoard5
            // 
            this.labelBoard5.AutoSize = true;
            this.labelBoard5.Location = new System.Drawing.Point(277, 105);
            this.labelBoard5.Name = "labelBoard5";
            this.labelBoard5.Size = new System.Drawing.Size(35, 12);
            this.labelBoard5.TabIndex = 27;
            this.labelBoard5.Text = "label5";
            // 
            // labelBoard6
            // 
            this.labelBoard6.AutoSize = true;
            this.labelBoard6.Location = new System.Drawing.Point(343, 105);
            this.labelBoard6.Name = "labelBoard6";
            this.labelBoard6.Size = new System.Drawing.Size(35, 12);
            this.labelBoard6.TabIndex = 28;
            this.labelBoard6.Text = "label6";
            // 
            // labelBoard7
            // 
            this.labelBoard7.AutoSize = true;
            this.labelBoard7.Location = new System.Drawing.Point(409, 105);
            this.labelBoard7.Name = "labelBoard7";
            this.labelBoard7.Size = new System.Drawing.Size(35, 12);
            this.labelBoard7.TabIndex = 29;
            this.labelBoard7.Text = "label7";
            // 
            // Form1
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(484, 191);
            this.Controls.Add(this.labelBoard7);
            this.Controls.Add(this.labelBoard6);
            this.Controls.Add(this.labelBoard5);
            this.Controls.Add(this.labelBoard4);
            this.Controls.Add(this.labelBoard3);
            this.Controls.Add(this.labelBoard2);
            this.Controls.Add(this.labelBoard1);
            this.Controls.Add(this.labelBoard0);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.comboPIBox4);
            this.Controls.Add(this.comboPIBox5);
            this.Controls.Add(this.comboPIBox6);
            this.Controls.Add(this.comboPIBox7);
            this.Controls.Add(this.comboPIBox0);
            this.Controls.Add(this.comboPIBox1);
            this.Controls.Add(this.comboPIBox2);
            this.Controls.Add(this.comboPIBox3);
            this.Controls.Add(this.comboRefBox7);
            this.Controls.Add(this.comboRefBox6);
            this.Controls.Add(this.comboRefBox5);
            this.Controls.Add(this.comboRefBox4);
            this.Controls.Add(this.comboRefBox3);
            this.Controls.Add(this.comboRefBox2);
            this.Controls.Add(this.comboRefBox1);
            this.Controls.Add(this.comboRefBox0);
            this.Controls.Add(this.Button_Shutdown);
            this.Controls.Add(this.Button_Setup);
            this.Name = "Form1";
            this.Text = "Sample (CS)";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
        private System.Windows.Forms.Button Button_Setup;
        private System.Windows.Forms.Button Button_Shutdown;
        private System.Windows.Forms.ComboBox comboRefBox0;
        private System.Windows.Forms.ComboBox comboRefBox1;
        private System.Windows.Forms.ComboBox comboRefBox2;
        private System.Windows.Forms.ComboBox comboRefBox3;
        private System.Windows.Forms.ComboBox comboRefBox4;
        private System.Windows.Forms.ComboBox comboRefBox5;
        private System.Windows.Forms.ComboBox comboRefBox6;
        private System.Windows.Forms.ComboBox comboRefBox7;
        private System.Windows.Forms.ComboBox comboPIBox0;
        private System.Windows.Forms.ComboBox comboPIBox1;
        private System.Windows.Forms.ComboBox comboPIBox2;
        private System.Windows.Forms.ComboBox comboPIBox3;
        private System.Windows.Forms.ComboBox comboPIBox4;
        private System.Windows.Forms.ComboBox comboPIBox5;
        private System.Windows.Forms.ComboBox comboPIBox6;
        private System.Windows.Forms.ComboBox comboPIBox7;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label labelBoard0;
        private System.Windows.Forms.Label labelBoard1;
        private System.Windows.Forms.Label labelBoard2;
        private System.Windows.Forms.Label labelBoard3;
        private System.Windows.Forms.Label labelBoard4;
        private System.Windows.Forms.Label labelBoard5;
        private System.Windows.Forms.Label labelBoard6;
        private System.Windows.Forms.Label labelBoard7;
    }
}
