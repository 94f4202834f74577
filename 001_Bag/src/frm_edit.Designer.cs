using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Bag
{
    public partial class frm_edit : Form
    {
        private Button btnDelete;
        private Button btnEdit;
        private IContainer components = null;
        private Label label1;
        private Label label10;
        private Label label11;
        private Label label2;
        private Label label3;
        private Label label4;
        private Label label5;
        private Label label6;
        private Label label7;
        private Label label8;
        private Label label9;
        private Label lblName;
        private ListBox lstModels;
        private TextBox txtP1;
        private TextBox txtP2;
        private TextBox txtP3;
        private TextBox txtP4;
        private TextBox txtP5;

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
            lstModels = new ListBox();
            btnDelete = new Button();
            btnEdit = new Button();
            label1 = new Label();
            label2 = new Label();
            label3 = new Label();
            label4 = new Label();
            label5 = new Label();
            label6 = new Label();
            lblName = new Label();
            txtP1 = new TextBox();
            txtP2 = new TextBox();
            txtP3 = new TextBox();
            txtP4 = new TextBox();
            txtP5 = new TextBox();
            label7 = new Label();
            label8 = new Label();
            label9 = new Label();
            label10 = new Label();
            label11 = new Label();
            SuspendLayout();
            // 
            // lstModels
            // 
            lstModels.FormattingEnabled = true;
            lstModels.HorizontalScrollbar = true;
            lstModels.Location = new Point(208, 12);
            lstModels.Name = "lstModels";
            lstModels.Size = new Size(156, 160);
            lstModels.TabIndex = 0;
            lstModels.SelectedIndexChanged += new System.EventHandler(lstModels_SelectedIndexChanged);
            // 
            // btnDelete
            // 
            btnDelete.Location = new Point(208, 186);
            btnDelete.Name = "btnDelete";
            btnDelete.Size = new Size(75, 23);
            btnDelete.TabIndex = 1;
            btnDelete.Text = "حذف";
            btnDelete.UseVisualStyleBackColor = true;
            btnDelete.Click += new System.EventHandler(btnDelete_Click);
            // 
            // btnEdit
            // 
            btnEdit.Location = new Point(289, 186);
            btnEdit.Name = "btnEdit";
            btnEdit.Size = new Size(75, 23);
            btnEdit.TabIndex = 2;
            btnEdit.Text = "ويرايش";
            btnEdit.UseVisualStyleBackColor = true;
            btnEdit.Click += new System.EventHandler(btnEdit_Click);
            // 
            // label1
            // 
            label1.AutoSize = true;
            label1.Location = new Point(12, 12);
            label1.Name = "label1";
            label1.Size = new Size(46, 13);
            label1.TabIndex = 3;
            label1.Text = "نام مدل:";
            // 
            // label2
            // 
            label2.AutoSize = true;
            label2.Location = new Point(15, 46);
            label2.Name = "label2";
            label2.Size = new Size(46, 13);
            label2.TabIndex = 4;
            label2.Text = "قيمت 1:";
            // 
            // label3
            // 
            label3.AutoSize = true;
            label3.Location = new Point(15, 73);
            label3.Name = "label3";
            label3.Size = new Size(46, 13);
            label3.TabIndex = 5;
            label3.Text = "قيمت 2:";
            // 
            // label4
            // 
            label4.AutoSize = true;
            label4.Location = new Point(15, 100);
            label4.Name = "label4";
            label4.Size = new Size(46, 13);
            label4.TabIndex = 6;
            label4.Text = "قيمت 3:";
            // 
            // label5
            // 
            label5.AutoSize = true;
            label5.Location = new Point(15, 127);
            label5.Name = "label5";
            label5.Size = new Size(46, 13);
            label5.TabIndex = 7;
            label5.Text = "قيمت 4:";
            // 
            // label6
            // 
            label6.AutoSize = true;
            label6.Location = new Point(15, 154);
            label6.Name = "label6";
            label6.Size = new Size(46, 13);
            label6.TabIndex = 8;
            label6.Text = "قيمت 5:";
            // 
            // lblName
            // 
            lblName.AutoEllipsis = true;
            lblName.Font = new Font("Tahoma", 8.25F, FontStyle.Bold, GraphicsUnit.Point, 0);
            lblName.Location = new Point(64, 12);
            lblName.Name = "lblName";
            lblName.Size = new Size(126, 13);
            lblName.TabIndex = 9;
            lblName.Tag = "";
            // 
            // txtP1
            // 
            txtP1.Location = new Point(67, 43);
            txtP1.Name = "txtP1";
            txtP1.Size = new Size(95, 21);
            txtP1.TabIndex = 10;
            txtP1.KeyPress += new KeyPressEventHandler(txtP1_KeyPress);
            // 
            // txtP2
            // 
            txtP2.Location = new Point(67, 70);
            txtP2.Name = "txtP2";
            txtP2.Size = new Size(95, 21);
            txtP2.TabIndex = 11;
            txtP2.KeyPress += new KeyPressEventHandler(txtP2_KeyPress);
            // 
            // txtP3
            // 
            txtP3.Location = new Point(67, 97);
            txtP3.Name = "txtP3";
            txtP3.Size = new Size(95, 21);
            txtP3.TabIndex = 12;
            txtP3.KeyPress += new KeyPressEventHandler(txtP3_KeyPress);
            // 
            // txtP4
            // 
            txtP4.Location = new Point(67, 124);
            txtP4.Name = "txtP4";
            txtP4.Size = new Size(95, 21);
            txtP4.TabIndex = 13;
            txtP4.KeyPress += new KeyPressEventHandler(txtP4_KeyPress);
            // 
            // txtP5
            // 
            txtP5.Location = new Point(67, 151);
            txtP5.Name = "txtP5";
            txtP5.Size = new Size(95, 21);
            txtP5.TabIndex = 14;
            txtP5.KeyPress += new KeyPressEventHandler(txtP5_KeyPress);
            // 
            // label7
            // 
            label7.AutoSize = true;
            label7.Location = new Point(168, 154);
            label7.Name = "label7";
            label7.Size = new Size(22, 13);
            label7.TabIndex = 21;
            label7.Text = "ريال";
            // 
            // label8
            // 
            label8.AutoSize = true;
            label8.Location = new Point(168, 127);
            label8.Name = "label8";
            label8.Size = new Size(22, 13);
            label8.TabIndex = 20;
            label8.Text = "ريال";
            // 
            // label9
            // 
            label9.AutoSize = true;
            label9.Location = new Point(168, 100);
            label9.Name = "label9";
            label9.Size = new Size(22, 13);
            label9.TabIndex = 19;
            label9.Text = "ريال";
            // 
            // label10
            // 
            label10.AutoSize = true;
            label10.Location = new Point(168, 73);
            label10.Name = "label10";
            label10.Size = new Size(22, 13);
            label10.TabIndex = 18;
            label10.Text = "ريال";
            // 
            // label11
            // 
            label11.AutoSize = true;
            label11.Location = new Point(168, 46);
            label11.Name = "label11";
            label11.Size = new Size(22, 13);
            label11.TabIndex = 17;
            label11.Text = "ريال";
            // 
            // frm_edit
            // 
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(376, 221);
            Controls.Add(label7);
            Controls.Add(label8);
            Controls.Add(label9);
            Controls.Add(label10);
            Controls.Add(label11);
            Controls.Add(txtP5);
            Controls.Add(txtP4);
            Controls.Add(txtP3);
            Controls.Add(txtP2);
            Controls.Add(txtP1);
            Controls.Add(lblName);
            Controls.Add(label6);
            Controls.Add(label5);
            Controls.Add(label4);
            Controls.Add(label3);
            Controls.Add(label2);
            Controls.Add(label1);
            Controls.Add(btnEdit);
            Controls.Add(btnDelete);
            Controls.Add(lstModels);
            Font = new Font("Tahoma", 8.25F, FontStyle.Regular, GraphicsUnit.Point, 0);
            FormBorderStyle = FormBorderStyle.FixedSingle;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "frm_edit";
            RightToLeft = RightToLeft.Yes;
            RightToLeftLayout = true;
            ShowIcon = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "ويرايش مدلهاي قبلي";
            Load += new System.EventHandler(frm_edit_Load);
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
