using System.Drawing;
using System.Windows.Forms;

namespace TributaTipo1
{
    partial class Form2668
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
            this.label3.Text = "1. Ingreso neto sujeto a contribución: contribuyente";
            this.textBox1.Location = new Point(430, 62);
            this.textBox1.Name = "textBox1";
            this.textBox1.Size = new Size(110, 20);
            this.textBox1.TabIndex = 3;
            this.textBox1.TextAlign = HorizontalAlignment.Right;
            this.textBox1.Leave += new System.EventHandler(this.linea_Leave);
            this.label4.AutoSize = true;
            this.label4.Location = new Point(12, 91);
            this.label4.Name = "label4";
            this.label4.Text = "2. Ingreso neto sujeto a contribución: cónyuge";
            this.textBox2.Location = new Point(430, 88);
            this.textBox2.Name = "textBox2";
            this.textBox2.Size = new Size(110, 20);
            this.textBox2.TabIndex = 5;
            this.textBox2.TextAlign = HorizontalAlignment.Right;
            this.textBox2.Leave += new System.EventHandler(this.linea_Leave);
            this.label5.AutoSize = true;
            this.label5.Location = new Point(12, 117);
            this.label5.Name = "label5";
            this.label5.Text = "3. Contribución sobre la línea 1";
            this.textBox3.Location = new Point(430, 114);
            this.textBox3.Name = "textBox3";
            this.textBox3.ReadOnly = true;
            this.textBox3.Size = new Size(110, 20);
            this.textBox3.TabIndex = 7;
            this.textBox3.TextAlign = HorizontalAlignment.Right;
            this.label6.AutoSize = true;
            this.label6.Location = new Point(12, 143);
            this.label6.Name = "label6";
            this.label6.Text = "4. Contribución sobre las líneas 1 y 2";
            this.textBox4.Location = new Point(430, 140);
            this.textBox4.Name = "textBox4";
            this.textBox4.ReadOnly = true;
            this.textBox4.Size = new Size(110, 20);
            this.textBox4.TabIndex = 9;
            this.textBox4.TextAlign = HorizontalAlignment.Right;
            this.button1.Location = new Point(448, 176);
            this.button1.Name = "button1";
            this.button1.Size = new Size(100, 23);
            this.button1.TabIndex = 10;
            this.button1.Text = "CERRAR";
            this.button1.Click += new System.EventHandler(this.button1_Click);
            // 
            // Form2668
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.AutoScroll = true;
            this.ClientSize = new Size(560, 216);
            this.Controls.Add(this.button1);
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
            this.Name = "Form2668";
            this.Text = "FORMULARIO 2668";
            this.FormClosing += new FormClosingEventHandler(this.Form2668_FormClosing);
            this.Load += new System.EventHandler(this.Form2668_Load);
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
        private Button button1;
    }
}
