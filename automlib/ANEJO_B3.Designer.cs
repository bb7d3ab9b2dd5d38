namespace automlib
{
    partial class ANEJO_B3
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
            this.label30 = new System.Windows.Forms.Label();
            this.textBox40 = new System.Windows.Forms.TextBox();
            this.label31 = new System.Windows.Forms.Label();
            this.textBox41 = new System.Windows.Forms.TextBox();
            this.label32 = new System.Windows.Forms.Label();
            this.textBox42 = new System.Windows.Forms.TextBox();
            this.checkBox1 = new System.Windows.Forms.CheckBox();
            this.checkBox2 = new System.Windows.Forms.CheckBox();
            this.checkBox3 = new System.Windows.Forms.CheckBox();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.textBox1 = new System.Windows.Forms.TextBox();
            this.textBox21 = new System.Windows.Forms.TextBox();
            this.textBox31 = new System.Windows.Forms.TextBox();
            this.label7 = new System.Windows.Forms.Label();
            this.textBox2 = new System.Windows.Forms.TextBox();
            this.textBox22 = new System.Windows.Forms.TextBox();
            this.textBox32 = new System.Windows.Forms.TextBox();
            this.label8 = new System.Windows.Forms.Label();
            this.textBox3 = new System.Windows.Forms.TextBox();
            this.textBox23 = new System.Windows.Forms.TextBox();
            this.textBox33 = new System.Windows.Forms.TextBox();
            this.label9 = new System.Windows.Forms.Label();
            this.textBox4 = new System.Windows.Forms.TextBox();
            this.textBox24 = new System.Windows.Forms.TextBox();
            this.textBox34 = new System.Windows.Forms.TextBox();
            this.label10 = new System.Windows.Forms.Label();
            this.textBox5 = new System.Windows.Forms.TextBox();
            this.textBox25 = new System.Windows.Forms.TextBox();
            this.textBox35 = new System.Windows.Forms.TextBox();
            this.label11 = new System.Windows.Forms.Label();
            this.textBox6 = new System.Windows.Forms.TextBox();
            this.textBox26 = new System.Windows.Forms.TextBox();
            this.textBox36 = new System.Windows.Forms.TextBox();
            this.label12 = new System.Windows.Forms.Label();
            this.textBox17 = new System.Windows.Forms.TextBox();
            this.textBox18 = new System.Windows.Forms.TextBox();
            this.label13 = new System.Windows.Forms.Label();
            this.textBox16 = new System.Windows.Forms.TextBox();
            this.button1 = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(12, 9);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(49, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "ANEJO B3";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(12, 27);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(20, 13);
            this.label2.TabIndex = 1;
            this.label2.Text = "";
            // 
            // label30
            // 
            this.label30.AutoSize = true;
            this.label30.Location = new System.Drawing.Point(12, 53);
            this.label30.Name = "label30";
            this.label30.Size = new System.Drawing.Size(136, 13);
            this.label30.TabIndex = 2;
            this.label30.Text = "Ingreso bruto ajustado";
            // 
            // textBox40
            // 
            this.textBox40.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox40.ReadOnly = true;
            this.textBox40.TabStop = false;
            this.textBox40.Location = new System.Drawing.Point(356, 50);
            this.textBox40.Name = "textBox40";
            this.textBox40.Size = new System.Drawing.Size(110, 20);
            this.textBox40.TabIndex = 3;
            // 
            // label31
            // 
            this.label31.AutoSize = true;
            this.label31.Location = new System.Drawing.Point(12, 79);
            this.label31.Name = "label31";
            this.label31.Size = new System.Drawing.Size(179, 13);
            this.label31.TabIndex = 4;
            this.label31.Text = "Dependientes (no compartidos)";
            // 
            // textBox41
            // 
            this.textBox41.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox41.ReadOnly = true;
            this.textBox41.TabStop = false;
            this.textBox41.Location = new System.Drawing.Point(356, 76);
            this.textBox41.Name = "textBox41";
            this.textBox41.Size = new System.Drawing.Size(110, 20);
            this.textBox41.TabIndex = 5;
            // 
            // label32
            // 
            this.label32.AutoSize = true;
            this.label32.Location = new System.Drawing.Point(12, 105);
            this.label32.Name = "label32";
            this.label32.Size = new System.Drawing.Size(148, 13);
            this.label32.TabIndex = 6;
            this.label32.Text = "Dependientes compartidos";
            // 
            // textBox42
            // 
            this.textBox42.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox42.ReadOnly = true;
            this.textBox42.TabStop = false;
            this.textBox42.Location = new System.Drawing.Point(356, 102);
            this.textBox42.Name = "textBox42";
            this.textBox42.Size = new System.Drawing.Size(110, 20);
            this.textBox42.TabIndex = 7;
            // 
            // checkBox1
            // 
            this.checkBox1.AutoSize = true;
            this.checkBox1.Enabled = false;
            this.checkBox1.Location = new System.Drawing.Point(12, 128);
            this.checkBox1.Name = "checkBox1";
            this.checkBox1.Size = new System.Drawing.Size(150, 17);
            this.checkBox1.TabIndex = 8;
            this.checkBox1.Text = "Residente todo el año";
            this.checkBox1.UseVisualStyleBackColor = true;
            // 
            // checkBox2
            // 
            this.checkBox2.AutoSize = true;
            this.checkBox2.Enabled = false;
            this.checkBox2.Location = new System.Drawing.Point(180, 128);
            this.checkBox2.Name = "checkBox2";
            this.checkBox2.Size = new System.Drawing.Size(150, 17);
            this.checkBox2.TabIndex = 9;
            this.checkBox2.Text = "Militar durante el año";
            this.checkBox2.UseVisualStyleBackColor = true;
            // 
            // checkBox3
            // 
            this.checkBox3.AutoSize = true;
            this.checkBox3.Enabled = false;
            this.checkBox3.Location = new System.Drawing.Point(356, 128);
            this.checkBox3.Name = "checkBox3";
            this.checkBox3.Size = new System.Drawing.Size(120, 17);
            this.checkBox3.TabIndex = 10;
            this.checkBox3.Text = "Capitulaciones";
            this.checkBox3.UseVisualStyleBackColor = true;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(40, 160);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(68, 13);
            this.label3.TabIndex = 11;
            this.label3.Text = "Descripción";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(362, 160);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(80, 13);
            this.label4.TabIndex = 12;
            this.label4.Text = "Contribuyente";
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(482, 160);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(43, 13);
            this.label5.TabIndex = 13;
            this.label5.Text = "Cónyuge";
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(12, 181);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(20, 13);
            this.label6.TabIndex = 14;
            this.label6.Text = "1.";
            // 
            // textBox1
            // 
            this.textBox1.Location = new System.Drawing.Point(40, 178);
            this.textBox1.Name = "textBox1";
            this.textBox1.Size = new System.Drawing.Size(310, 20);
            this.textBox1.TabIndex = 15;
            // 
            // textBox21
            // 
            this.textBox21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox21.Location = new System.Drawing.Point(356, 178);
            this.textBox21.Name = "textBox21";
            this.textBox21.Size = new System.Drawing.Size(110, 20);
            this.textBox21.TabIndex = 16;
            this.textBox21.Validated += new System.EventHandler(this.cantidad_Validated);
            // 
            // textBox31
            // 
            this.textBox31.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox31.Location = new System.Drawing.Point(476, 178);
            this.textBox31.Name = "textBox31";
            this.textBox31.Size = new System.Drawing.Size(110, 20);
            this.textBox31.TabIndex = 17;
            this.textBox31.Validated += new System.EventHandler(this.cantidad_Validated);
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(12, 207);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(20, 13);
            this.label7.TabIndex = 18;
            this.label7.Text = "2.";
            // 
            // textBox2
            // 
            this.textBox2.Location = new System.Drawing.Point(40, 204);
            this.textBox2.Name = "textBox2";
            this.textBox2.Size = new System.Drawing.Size(310, 20);
            this.textBox2.TabIndex = 19;
            // 
            // textBox22
            // 
            this.textBox22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox22.Location = new System.Drawing.Point(356, 204);
            this.textBox22.Name = "textBox22";
            this.textBox22.Size = new System.Drawing.Size(110, 20);
            this.textBox22.TabIndex = 20;
            this.textBox22.Validated += new System.EventHandler(this.cantidad_Validated);
            // 
            // textBox32
            // 
            this.textBox32.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox32.Location = new System.Drawing.Point(476, 204);
            this.textBox32.Name = "textBox32";
            this.textBox32.Size = new System.Drawing.Size(110, 20);
            this.textBox32.TabIndex = 21;
            this.textBox32.Validated += new System.EventHandler(this.cantidad_Validated);
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(12, 233);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(20, 13);
            this.label8.TabIndex = 22;
            this.label8.Text = "3.";
            // 
            // textBox3
            // 
            this.textBox3.Location = new System.Drawing.Point(40, 230);
            this.textBox3.Name = "textBox3";
            this.textBox3.Size = new System.Drawing.Size(310, 20);
            this.textBox3.TabIndex = 23;
            // 
            // textBox23
            // 
            this.textBox23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox23.Location = new System.Drawing.Point(356, 230);
            this.textBox23.Name = "textBox23";
            this.textBox23.Size = new System.Drawing.Size(110, 20);
            this.textBox23.TabIndex = 24;
            this.textBox23.Validated += new System.EventHandler(this.cantidad_Validated);
            // 
            // textBox33
            // 
            this.textBox33.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox33.Location = new System.Drawing.Point(476, 230);
            this.textBox33.Name = "textBox33";
            this.textBox33.Size = new System.Drawing.Size(110, 20);
            this.textBox33.TabIndex = 25;
            this.textBox33.Validated += new System.EventHandler(this.cantidad_Validated);
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(12, 259);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(20, 13);
            this.label9.TabIndex = 26;
            this.label9.Text = "4.";
            // 
            // textBox4
            // 
            this.textBox4.Location = new System.Drawing.Point(40, 256);
            this.textBox4.Name = "textBox4";
            this.textBox4.Size = new System.Drawing.Size(310, 20);
            this.textBox4.TabIndex = 27;
            // 
            // textBox24
            // 
            this.textBox24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox24.Location = new System.Drawing.Point(356, 256);
            this.textBox24.Name = "textBox24";
            this.textBox24.Size = new System.Drawing.Size(110, 20);
            this.textBox24.TabIndex = 28;
            this.textBox24.Validated += new System.EventHandler(this.cantidad_Validated);
            // 
            // textBox34
            // 
            this.textBox34.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox34.Location = new System.Drawing.Point(476, 256);
            this.textBox34.Name = "textBox34";
            this.textBox34.Size = new System.Drawing.Size(110, 20);
            this.textBox34.TabIndex = 29;
            this.textBox34.Validated += new System.EventHandler(this.cantidad_Validated);
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Location = new System.Drawing.Point(12, 285);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(20, 13);
            this.label10.TabIndex = 30;
            this.label10.Text = "5.";
            // 
            // textBox5
            // 
            this.textBox5.Location = new System.Drawing.Point(40, 282);
            this.textBox5.Name = "textBox5";
            this.textBox5.Size = new System.Drawing.Size(310, 20);
            this.textBox5.TabIndex = 31;
            // 
            // textBox25
            // 
            this.textBox25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox25.Location = new System.Drawing.Point(356, 282);
            this.textBox25.Name = "textBox25";
            this.textBox25.Size = new System.Drawing.Size(110, 20);
            this.textBox25.TabIndex = 32;
            this.textBox25.Validated += new System.EventHandler(this.cantidad_Validated);
            // 
            // textBox35
            // 
            this.textBox35.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox35.Location = new System.Drawing.Point(476, 282);
            this.textBox35.Name = "textBox35";
            this.textBox35.Size = new System.Drawing.Size(110, 20);
            this.textBox35.TabIndex = 33;
            this.textBox35.Validated += new System.EventHandler(this.cantidad_Validated);
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Location = new System.Drawing.Point(12, 311);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(20, 13);
            this.label11.TabIndex = 34;
            this.label11.Text = "6.";
            // 
            // textBox6
            // 
            this.textBox6.Location = new System.Drawing.Point(40, 308);
            this.textBox6.Name = "textBox6";
            this.textBox6.Size = new System.Drawing.Size(310, 20);
            this.textBox6.TabIndex = 35;
            // 
            // textBox26
            // 
            this.textBox26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox26.Location = new System.Drawing.Point(356, 308);
            this.textBox26.Name = "textBox26";
            this.textBox26.Size = new System.Drawing.Size(110, 20);
            this.textBox26.TabIndex = 36;
            this.textBox26.Validated += new System.EventHandler(this.cantidad_Validated);
            // 
            // textBox36
            // 
            this.textBox36.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox36.Location = new System.Drawing.Point(476, 308);
            this.textBox36.Name = "textBox36";
            this.textBox36.Size = new System.Drawing.Size(110, 20);
            this.textBox36.TabIndex = 37;
            this.textBox36.Validated += new System.EventHandler(this.cantidad_Validated);
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.Location = new System.Drawing.Point(40, 337);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(117, 13);
            this.label12.TabIndex = 38;
            this.label12.Text = "Total de las líneas";
            // 
            // textBox17
            // 
            this.textBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox17.ReadOnly = true;
            this.textBox17.TabStop = false;
            this.textBox17.Location = new System.Drawing.Point(356, 334);
            this.textBox17.Name = "textBox17";
            this.textBox17.Size = new System.Drawing.Size(110, 20);
            this.textBox17.TabIndex = 39;
            // 
            // textBox18
            // 
            this.textBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox18.ReadOnly = true;
            this.textBox18.TabStop = false;
            this.textBox18.Location = new System.Drawing.Point(476, 334);
            this.textBox18.Name = "textBox18";
            this.textBox18.Size = new System.Drawing.Size(110, 20);
            this.textBox18.TabIndex = 40;
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.Location = new System.Drawing.Point(40, 367);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(266, 13);
            this.label13.TabIndex = 41;
            this.label13.Text = "Total del anejo (cónyuge sólo con estado 1)";
            // 
            // textBox16
            // 
            this.textBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.textBox16.ReadOnly = true;
            this.textBox16.TabStop = false;
            this.textBox16.Location = new System.Drawing.Point(476, 364);
            this.textBox16.Name = "textBox16";
            this.textBox16.Size = new System.Drawing.Size(110, 20);
            this.textBox16.TabIndex = 42;
            // 
            // button1
            // 
            this.button1.Location = new System.Drawing.Point(513, 398);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(75, 23);
            this.button1.TabIndex = 43;
            this.button1.Text = "Cerrar";
            this.button1.UseVisualStyleBackColor = true;
            this.button1.Click += new System.EventHandler(this.button1_Click);
            // 
            // ANEJO_B3
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(600, 433);
            this.Controls.Add(this.button1);
            this.Controls.Add(this.textBox16);
            this.Controls.Add(this.label13);
            this.Controls.Add(this.textBox18);
            this.Controls.Add(this.textBox17);
            this.Controls.Add(this.label12);
            this.Controls.Add(this.textBox36);
            this.Controls.Add(this.textBox26);
            this.Controls.Add(this.textBox6);
            this.Controls.Add(this.label11);
            this.Controls.Add(this.textBox35);
            this.Controls.Add(this.textBox25);
            this.Controls.Add(this.textBox5);
            this.Controls.Add(this.label10);
            this.Controls.Add(this.textBox34);
            this.Controls.Add(this.textBox24);
            this.Controls.Add(this.textBox4);
            this.Controls.Add(this.label9);
            this.Controls.Add(this.textBox33);
            this.Controls.Add(this.textBox23);
            this.Controls.Add(this.textBox3);
            this.Controls.Add(this.label8);
            this.Controls.Add(this.textBox32);
            this.Controls.Add(this.textBox22);
            this.Controls.Add(this.textBox2);
            this.Controls.Add(this.label7);
            this.Controls.Add(this.textBox31);
            this.Controls.Add(this.textBox21);
            this.Controls.Add(this.textBox1);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.checkBox3);
            this.Controls.Add(this.checkBox2);
            this.Controls.Add(this.checkBox1);
            this.Controls.Add(this.textBox42);
            this.Controls.Add(this.label32);
            this.Controls.Add(this.textBox41);
            this.Controls.Add(this.label31);
            this.Controls.Add(this.textBox40);
            this.Controls.Add(this.label30);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.Name = "ANEJO_B3";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Anejo B3";
            this.Load += new System.EventHandler(this.ANEJO_B3_Load);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.ANEJO_B3_FormClosing);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label30;
        private System.Windows.Forms.TextBox textBox40;
        private System.Windows.Forms.Label label31;
        private System.Windows.Forms.TextBox textBox41;
        private System.Windows.Forms.Label label32;
        private System.Windows.Forms.TextBox textBox42;
        private System.Windows.Forms.CheckBox checkBox1;
        private System.Windows.Forms.CheckBox checkBox2;
        private System.Windows.Forms.CheckBox checkBox3;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.TextBox textBox1;
        private System.Windows.Forms.TextBox textBox21;
        private System.Windows.Forms.TextBox textBox31;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.TextBox textBox2;
        private System.Windows.Forms.TextBox textBox22;
        private System.Windows.Forms.TextBox textBox32;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.TextBox textBox3;
        private System.Windows.Forms.TextBox textBox23;
        private System.Windows.Forms.TextBox textBox33;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.TextBox textBox4;
        private System.Windows.Forms.TextBox textBox24;
        private System.Windows.Forms.TextBox textBox34;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.TextBox textBox5;
        private System.Windows.Forms.TextBox textBox25;
        private System.Windows.Forms.TextBox textBox35;
        private System.Windows.Forms.Label label11;
        private System.Windows.Forms.TextBox textBox6;
        private System.Windows.Forms.TextBox textBox26;
        private System.Windows.Forms.TextBox textBox36;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.TextBox textBox17;
        private System.Windows.Forms.TextBox textBox18;
        private System.Windows.Forms.Label label13;
        public System.Windows.Forms.TextBox textBox16;
        private System.Windows.Forms.Button button1;
    }
}
