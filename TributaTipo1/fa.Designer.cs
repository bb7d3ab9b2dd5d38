using System.Drawing;
using System.Windows.Forms;

namespace TributaTipo1
{
    partial class fa
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.label1 = new Label();
            this.label2 = new Label();
            this.label3 = new Label();
            this.textBox1 = new TextBox();
            this.label4 = new Label();
            this.textBox2 = new TextBox();
            this.label5 = new Label();
            this.textBox3 = new TextBox();
            this.label6 = new Label();
            this.textBox4 = new TextBox();
            this.label7 = new Label();
            this.textBox5 = new TextBox();
            this.label8 = new Label();
            this.textBox6 = new TextBox();
            this.label9 = new Label();
            this.textBox7 = new TextBox();
            this.label10 = new Label();
            this.textBox8 = new TextBox();
            this.label11 = new Label();
            this.textBox9 = new TextBox();
            this.label12 = new Label();
            this.textBox10 = new TextBox();
            this.label13 = new Label();
            this.textBox43 = new TextBox();
            this.checkBox5 = new CheckBox();
            this.label14 = new Label();
            this.textBox11 = new TextBox();
            this.label15 = new Label();
            this.textBox76 = new TextBox();
            this.button1 = new Button();
            this.SuspendLayout();
            this.label1.AutoSize = true;
            this.label1.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold);
            this.label1.Location = new Point(12, 9);
            this.label1.Name = "label1";
            this.label1.Text = "";
            this.label2.AutoSize = true;
            this.label2.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold);
            this.label2.Location = new Point(430, 40);
            this.label2.Name = "label2";
            this.label2.Text = "CANTIDAD";
            this.label3.AutoSize = true;
            this.label3.Location = new Point(12, 65);
            this.label3.Name = "label3";
            this.label3.Text = "Ingreso bruto ajustado";
            this.textBox1.Location = new Point(430, 62);
            this.textBox1.Name = "textBox1";
            this.textBox1.Size = new Size(110, 20);
            this.textBox1.TabIndex = 3;
            this.textBox1.TextAlign = HorizontalAlignment.Right;
            this.textBox1.Leave += new System.EventHandler(this.linea_Leave);
            this.label4.AutoSize = true;
            this.label4.Location = new Point(12, 91);
            this.label4.Name = "label4";
            this.label4.Text = "1. Intereses hipotecarios (formulario 1098)";
            this.textBox2.Location = new Point(430, 88);
            this.textBox2.Name = "textBox2";
            this.textBox2.Size = new Size(110, 20);
            this.textBox2.TabIndex = 5;
            this.textBox2.TextAlign = HorizontalAlignment.Right;
            this.textBox2.Leave += new System.EventHandler(this.linea_Leave);
            this.label5.AutoSize = true;
            this.label5.Location = new Point(12, 117);
            this.label5.Name = "label5";
            this.label5.Text = "2. Donativos";
            this.textBox3.Location = new Point(430, 114);
            this.textBox3.Name = "textBox3";
            this.textBox3.Size = new Size(110, 20);
            this.textBox3.TabIndex = 7;
            this.textBox3.TextAlign = HorizontalAlignment.Right;
            this.textBox3.Leave += new System.EventHandler(this.linea_Leave);
            this.label6.AutoSize = true;
            this.label6.Location = new Point(12, 143);
            this.label6.Name = "label6";
            this.label6.Text = "3. Gastos médicos";
            this.textBox4.Location = new Point(430, 140);
            this.textBox4.Name = "textBox4";
            this.textBox4.Size = new Size(110, 20);
            this.textBox4.TabIndex = 9;
            this.textBox4.TextAlign = HorizontalAlignment.Right;
            this.textBox4.Leave += new System.EventHandler(this.linea_Leave);
            this.label7.AutoSize = true;
            this.label7.Location = new Point(12, 169);
            this.label7.Name = "label7";
            this.label7.Text = "4. Intereses sobre préstamos estudiantiles";
            this.textBox5.Location = new Point(430, 166);
            this.textBox5.Name = "textBox5";
            this.textBox5.Size = new Size(110, 20);
            this.textBox5.TabIndex = 11;
            this.textBox5.TextAlign = HorizontalAlignment.Right;
            this.textBox5.Leave += new System.EventHandler(this.linea_Leave);
            this.label8.AutoSize = true;
            this.label8.Location = new Point(12, 195);
            this.label8.Name = "label8";
            this.label8.Text = "5. Pérdidas por casualidad";
            this.textBox6.Location = new Point(430, 192);
            this.textBox6.Name = "textBox6";
            this.textBox6.Size = new Size(110, 20);
            this.textBox6.TabIndex = 13;
            this.textBox6.TextAlign = HorizontalAlignment.Right;
            this.textBox6.Leave += new System.EventHandler(this.linea_Leave);
            this.label9.AutoSize = true;
            this.label9.Location = new Point(12, 221);
            this.label9.Name = "label9";
            this.label9.Text = "6. Aportaciones a sistemas de retiro gubernamentales";
            this.textBox7.Location = new Point(430, 218);
            this.textBox7.Name = "textBox7";
            this.textBox7.Size = new Size(110, 20);
            this.textBox7.TabIndex = 15;
            this.textBox7.TextAlign = HorizontalAlignment.Right;
            this.textBox7.Leave += new System.EventHandler(this.linea_Leave);
            this.label10.AutoSize = true;
            this.label10.Location = new Point(12, 247);
            this.label10.Name = "label10";
            this.label10.Text = "7. Aportaciones a cuentas de retiro individual (IRA)";
            this.textBox8.Location = new Point(430, 244);
            this.textBox8.Name = "textBox8";
            this.textBox8.Size = new Size(110, 20);
            this.textBox8.TabIndex = 17;
            this.textBox8.TextAlign = HorizontalAlignment.Right;
            this.textBox8.Leave += new System.EventHandler(this.linea_Leave);
            this.label11.AutoSize = true;
            this.label11.Location = new Point(12, 273);
            this.label11.Name = "label11";
            this.label11.Text = "8. Aportaciones a cuentas de ahorro educativo";
            this.textBox9.Location = new Point(430, 270);
            this.textBox9.Name = "textBox9";
            this.textBox9.Size = new Size(110, 20);
            this.textBox9.TabIndex = 19;
            this.textBox9.TextAlign = HorizontalAlignment.Right;
            this.textBox9.Leave += new System.EventHandler(this.linea_Leave);
            this.label12.AutoSize = true;
            this.label12.Location = new Point(12, 299);
            this.label12.Name = "label12";
            this.label12.Text = "9. Otras deducciones";
            this.textBox10.Location = new Point(430, 296);
            this.textBox10.Name = "textBox10";
            this.textBox10.Size = new Size(110, 20);
            this.textBox10.TabIndex = 21;
            this.textBox10.TextAlign = HorizontalAlignment.Right;
            this.textBox10.Leave += new System.EventHandler(this.linea_Leave);
            this.label13.AutoSize = true;
            this.label13.Location = new Point(12, 325);
            this.label13.Name = "label13";
            this.label13.Text = "10. Total de deducciones";
            this.textBox43.Location = new Point(430, 322);
            this.textBox43.Name = "textBox43";
            this.textBox43.ReadOnly = true;
            this.textBox43.Size = new Size(110, 20);
            this.textBox43.TabIndex = 23;
            this.textBox43.TextAlign = HorizontalAlignment.Right;
            this.checkBox5.AutoSize = true;
            this.checkBox5.Location = new Point(12, 348);
            this.checkBox5.Name = "checkBox5";
            this.checkBox5.TabIndex = 24;
            this.checkBox5.Text = "Residente parte del año: prorratear las deducciones";
            this.label14.AutoSize = true;
            this.label14.Location = new Point(12, 375);
            this.label14.Name = "label14";
            this.label14.Text = "Ingreso de fuentes fuera de Puerto Rico";
            this.textBox11.Location = new Point(430, 372);
            this.textBox11.Name = "textBox11";
            this.textBox11.ReadOnly = true;
            this.textBox11.Size = new Size(110, 20);
            this.textBox11.TabIndex = 26;
            this.textBox11.TextAlign = HorizontalAlignment.Right;
            this.label15.AutoSize = true;
            this.label15.Location = new Point(12, 401);
            this.label15.Name = "label15";
            this.label15.Text = "11. Deducciones prorrateadas";
            this.textBox76.Location = new Point(430, 398);
            this.textBox76.Name = "textBox76";
            this.textBox76.ReadOnly = true;
            this.textBox76.Size = new Size(110, 20);
            this.textBox76.TabIndex = 28;
            this.textBox76.TextAlign = HorizontalAlignment.Right;
            this.button1.Location = new Point(448, 434);
            this.button1.Name = "button1";
            this.button1.Size = new Size(100, 23);
            this.button1.TabIndex = 29;
            this.button1.Text = "CERRAR";
            this.button1.Click += new System.EventHandler(this.button1_Click);
            // 
            // fa
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.AutoScroll = true;
            this.ClientSize = new Size(560, 474);
            this.Controls.Add(this.button1);
            this.Controls.Add(this.textBox76);
            this.Controls.Add(this.label15);
            this.Controls.Add(this.textBox11);
            this.Controls.Add(this.label14);
            this.Controls.Add(this.checkBox5);
            this.Controls.Add(this.textBox43);
            this.Controls.Add(this.label13);
            this.Controls.Add(this.textBox10);
            this.Controls.Add(this.label12);
            this.Controls.Add(this.textBox9);
            this.Controls.Add(this.label11);
            this.Controls.Add(this.textBox8);
            this.Controls.Add(this.label10);
            this.Controls.Add(this.textBox7);
            this.Controls.Add(this.label9);
            this.Controls.Add(this.textBox6);
            this.Controls.Add(this.label8);
            this.Controls.Add(this.textBox5);
            this.Controls.Add(this.label7);
            this.Controls.Add(this.textBox4);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.textBox3);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.textBox2);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.textBox1);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.Name = "fa";
            this.Text = "ANEJO A";
            this.FormClosing += new FormClosingEventHandler(this.fa_FormClosing);
            this.Load += new System.EventHandler(this.fa_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private Label label1;
        private Label label2;
        private Label label3;
        private TextBox textBox1;
        private Label label4;
        private TextBox textBox2;
        private Label label5;
        private TextBox textBox3;
        private Label label6;
        private TextBox textBox4;
        private Label label7;
        private TextBox textBox5;
        private Label label8;
        private TextBox textBox6;
        private Label label9;
        private TextBox textBox7;
        private Label label10;
        private TextBox textBox8;
        private Label label11;
        private TextBox textBox9;
        private Label label12;
        private TextBox textBox10;
        private Label label13;
        public TextBox textBox43;
        private CheckBox checkBox5;
        private Label label14;
        private TextBox textBox11;
        private Label label15;
        public TextBox textBox76;
        private Button button1;
    }
}
