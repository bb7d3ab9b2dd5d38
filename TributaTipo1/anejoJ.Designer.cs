namespace TributaTipo1
{
    /// <summary>
    /// Schedule J's screen: eight boxes (41, 43 and 47 add up a sum typed into them), a yes/no
    /// pair and CERRAR. FormLargaNueva opens it from its schedule J link.
    /// </summary>
    partial class anejoJ
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.textBox41 = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.textBox42 = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.textBox43 = new System.Windows.Forms.TextBox();
            this.label5 = new System.Windows.Forms.Label();
            this.textBox45 = new System.Windows.Forms.TextBox();
            this.label6 = new System.Windows.Forms.Label();
            this.textBox46 = new System.Windows.Forms.TextBox();
            this.label7 = new System.Windows.Forms.Label();
            this.textBox47 = new System.Windows.Forms.TextBox();
            this.label8 = new System.Windows.Forms.Label();
            this.textBox48 = new System.Windows.Forms.TextBox();
            this.label9 = new System.Windows.Forms.Label();
            this.textBox49 = new System.Windows.Forms.TextBox();
            this.checkBox1 = new System.Windows.Forms.CheckBox();
            this.checkBox2 = new System.Windows.Forms.CheckBox();
            this.button1 = new System.Windows.Forms.Button();
            this.SuspendLayout();
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold);
            this.label1.Location = new System.Drawing.Point(12, 12);
            this.label1.Name = "label1";
            this.label1.Text = "ANEJO J";
            this.label2.Location = new System.Drawing.Point(12, 43);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(60, 16);
            this.label2.Text = "41";
            this.textBox41.Location = new System.Drawing.Point(80, 40);
            this.textBox41.Name = "textBox41";
            this.textBox41.Size = new System.Drawing.Size(140, 20);
            this.textBox41.TabIndex = 0;
            this.label3.Location = new System.Drawing.Point(12, 69);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(60, 16);
            this.label3.Text = "42";
            this.textBox42.Location = new System.Drawing.Point(80, 66);
            this.textBox42.Name = "textBox42";
            this.textBox42.Size = new System.Drawing.Size(140, 20);
            this.textBox42.TabIndex = 1;
            this.label4.Location = new System.Drawing.Point(12, 95);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(60, 16);
            this.label4.Text = "43";
            this.textBox43.Location = new System.Drawing.Point(80, 92);
            this.textBox43.Name = "textBox43";
            this.textBox43.Size = new System.Drawing.Size(140, 20);
            this.textBox43.TabIndex = 2;
            this.label5.Location = new System.Drawing.Point(12, 121);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(60, 16);
            this.label5.Text = "45";
            this.textBox45.Location = new System.Drawing.Point(80, 118);
            this.textBox45.Name = "textBox45";
            this.textBox45.Size = new System.Drawing.Size(140, 20);
            this.textBox45.TabIndex = 3;
            this.label6.Location = new System.Drawing.Point(12, 147);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(60, 16);
            this.label6.Text = "46";
            this.textBox46.Location = new System.Drawing.Point(80, 144);
            this.textBox46.Name = "textBox46";
            this.textBox46.Size = new System.Drawing.Size(140, 20);
            this.textBox46.TabIndex = 4;
            this.label7.Location = new System.Drawing.Point(12, 173);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(60, 16);
            this.label7.Text = "47";
            this.textBox47.Location = new System.Drawing.Point(80, 170);
            this.textBox47.Name = "textBox47";
            this.textBox47.Size = new System.Drawing.Size(140, 20);
            this.textBox47.TabIndex = 5;
            this.label8.Location = new System.Drawing.Point(12, 199);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(60, 16);
            this.label8.Text = "48";
            this.textBox48.Location = new System.Drawing.Point(80, 196);
            this.textBox48.Name = "textBox48";
            this.textBox48.Size = new System.Drawing.Size(140, 20);
            this.textBox48.TabIndex = 6;
            this.label9.Location = new System.Drawing.Point(12, 225);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(60, 16);
            this.label9.Text = "49";
            this.textBox49.Location = new System.Drawing.Point(80, 222);
            this.textBox49.Name = "textBox49";
            this.textBox49.Size = new System.Drawing.Size(140, 20);
            this.textBox49.TabIndex = 7;
            this.checkBox1.Location = new System.Drawing.Point(12, 248);
            this.checkBox1.Name = "checkBox1";
            this.checkBox1.Size = new System.Drawing.Size(100, 20);
            this.checkBox1.TabIndex = 8;
            this.checkBox1.Text = "1 Sí";
            this.checkBox2.Location = new System.Drawing.Point(122, 248);
            this.checkBox2.Name = "checkBox2";
            this.checkBox2.Size = new System.Drawing.Size(100, 20);
            this.checkBox2.TabIndex = 9;
            this.checkBox2.Text = "2 No";
            this.button1.Location = new System.Drawing.Point(120, 278);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(100, 25);
            this.button1.TabIndex = 10;
            this.button1.Text = "CERRAR";
            this.button1.UseVisualStyleBackColor = true;
            this.button1.Click += new System.EventHandler(this.button1_Click);
            this.textBox41.Validated += new System.EventHandler(this.textBox41_Validated);
            this.textBox42.Validated += new System.EventHandler(this.textBox42_Validated);
            this.textBox43.Validated += new System.EventHandler(this.textBox43_Validated);
            this.textBox45.Validated += new System.EventHandler(this.textBox45_Validated);
            this.textBox46.Validated += new System.EventHandler(this.textBox46_Validated);
            this.textBox47.Validated += new System.EventHandler(this.textBox47_Validated);
            this.textBox48.Validated += new System.EventHandler(this.textBox48_Validated);
            this.textBox49.Validated += new System.EventHandler(this.textBox49_Validated);
            this.checkBox1.CheckedChanged += new System.EventHandler(this.checkBox1_CheckedChanged);
            this.checkBox2.CheckedChanged += new System.EventHandler(this.checkBox2_CheckedChanged);
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(240, 315);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.textBox41);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.textBox42);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.textBox43);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.textBox45);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.textBox46);
            this.Controls.Add(this.label7);
            this.Controls.Add(this.textBox47);
            this.Controls.Add(this.label8);
            this.Controls.Add(this.textBox48);
            this.Controls.Add(this.label9);
            this.Controls.Add(this.textBox49);
            this.Controls.Add(this.checkBox1);
            this.Controls.Add(this.checkBox2);
            this.Controls.Add(this.button1);
            this.Name = "anejoJ";
            this.Text = "ANEJO J";
            this.Load += new System.EventHandler(this.anejoJ_Load);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.anejoJ_FormClosing);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox textBox41;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.TextBox textBox42;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.TextBox textBox43;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.TextBox textBox45;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.TextBox textBox46;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.TextBox textBox47;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.TextBox textBox48;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.TextBox textBox49;
        private System.Windows.Forms.CheckBox checkBox1;
        private System.Windows.Forms.CheckBox checkBox2;
        private System.Windows.Forms.Button button1;
    }
}
