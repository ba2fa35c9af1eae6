namespace TaxDbValidator
{
    partial class Form1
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
            this.txtDatabase = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.txtTaxFile = new System.Windows.Forms.TextBox();
            this.cmdValidate = new System.Windows.Forms.Button();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.lstResults = new System.Windows.Forms.ListBox();
            this.cmdLocateDatabase = new System.Windows.Forms.Button();
            this.cmdLocateTaxFile = new System.Windows.Forms.Button();
            this.chkCompactRepair = new System.Windows.Forms.CheckBox();
            this.label3 = new System.Windows.Forms.Label();
            this.txtPaymentFile = new System.Windows.Forms.TextBox();
            this.cmdLocatePaymentFile = new System.Windows.Forms.Button();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(12, 9);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(56, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Database:";
            // 
            // txtDatabase
            // 
            this.txtDatabase.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtDatabase.Location = new System.Drawing.Point(107, 6);
            this.txtDatabase.Name = "txtDatabase";
            this.txtDatabase.Size = new System.Drawing.Size(452, 20);
            this.txtDatabase.TabIndex = 0;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(12, 35);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(83, 13);
            this.label2.TabIndex = 0;
            this.label2.Text = "County Tax File:";
            // 
            // txtTaxFile
            // 
            this.txtTaxFile.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtTaxFile.Location = new System.Drawing.Point(107, 32);
            this.txtTaxFile.Name = "txtTaxFile";
            this.txtTaxFile.Size = new System.Drawing.Size(452, 20);
            this.txtTaxFile.TabIndex = 2;
            // 
            // cmdValidate
            // 
            this.cmdValidate.Location = new System.Drawing.Point(107, 84);
            this.cmdValidate.Name = "cmdValidate";
            this.cmdValidate.Size = new System.Drawing.Size(75, 23);
            this.cmdValidate.TabIndex = 4;
            this.cmdValidate.Text = "Validate";
            this.cmdValidate.UseVisualStyleBackColor = true;
            this.cmdValidate.Click += new System.EventHandler(this.cmdValidate_Click);
            // 
            // groupBox1
            // 
            this.groupBox1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBox1.Controls.Add(this.lstResults);
            this.groupBox1.Location = new System.Drawing.Point(12, 113);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(602, 217);
            this.groupBox1.TabIndex = 3;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Results";
            // 
            // lstResults
            // 
            this.lstResults.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lstResults.FormattingEnabled = true;
            this.lstResults.Location = new System.Drawing.Point(6, 19);
            this.lstResults.Name = "lstResults";
            this.lstResults.Size = new System.Drawing.Size(590, 186);
            this.lstResults.TabIndex = 5;
            // 
            // cmdLocateDatabase
            // 
            this.cmdLocateDatabase.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdLocateDatabase.Location = new System.Drawing.Point(565, 6);
            this.cmdLocateDatabase.Name = "cmdLocateDatabase";
            this.cmdLocateDatabase.Size = new System.Drawing.Size(49, 20);
            this.cmdLocateDatabase.TabIndex = 1;
            this.cmdLocateDatabase.Text = "Locate";
            this.cmdLocateDatabase.UseVisualStyleBackColor = true;
            this.cmdLocateDatabase.Click += new System.EventHandler(this.cmdLocateDatabase_Click);
            // 
            // cmdLocateTaxFile
            // 
            this.cmdLocateTaxFile.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdLocateTaxFile.Location = new System.Drawing.Point(565, 32);
            this.cmdLocateTaxFile.Name = "cmdLocateTaxFile";
            this.cmdLocateTaxFile.Size = new System.Drawing.Size(49, 20);
            this.cmdLocateTaxFile.TabIndex = 3;
            this.cmdLocateTaxFile.Text = "Locate";
            this.cmdLocateTaxFile.UseVisualStyleBackColor = true;
            this.cmdLocateTaxFile.Click += new System.EventHandler(this.cmdLocateTaxFile_Click);
            // 
            // chkCompactRepair
            // 
            this.chkCompactRepair.AutoSize = true;
            this.chkCompactRepair.Checked = true;
            this.chkCompactRepair.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkCompactRepair.Location = new System.Drawing.Point(199, 88);
            this.chkCompactRepair.Name = "chkCompactRepair";
            this.chkCompactRepair.Size = new System.Drawing.Size(111, 17);
            this.chkCompactRepair.TabIndex = 5;
            this.chkCompactRepair.Text = "Compact && Repair";
            this.chkCompactRepair.UseVisualStyleBackColor = true;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(12, 61);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(70, 13);
            this.label3.TabIndex = 0;
            this.label3.Text = "Payment File:";
            // 
            // txtPaymentFile
            // 
            this.txtPaymentFile.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtPaymentFile.Location = new System.Drawing.Point(107, 58);
            this.txtPaymentFile.Name = "txtPaymentFile";
            this.txtPaymentFile.Size = new System.Drawing.Size(452, 20);
            this.txtPaymentFile.TabIndex = 2;
            // 
            // cmdLocatePaymentFile
            // 
            this.cmdLocatePaymentFile.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdLocatePaymentFile.Location = new System.Drawing.Point(565, 58);
            this.cmdLocatePaymentFile.Name = "cmdLocatePaymentFile";
            this.cmdLocatePaymentFile.Size = new System.Drawing.Size(49, 20);
            this.cmdLocatePaymentFile.TabIndex = 3;
            this.cmdLocatePaymentFile.Text = "Locate";
            this.cmdLocatePaymentFile.UseVisualStyleBackColor = true;
            this.cmdLocatePaymentFile.Click += new System.EventHandler(this.cmdLocatePaymentFile_Click);
            // 
            // Form1
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(626, 342);
            this.Controls.Add(this.chkCompactRepair);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.cmdLocatePaymentFile);
            this.Controls.Add(this.cmdLocateTaxFile);
            this.Controls.Add(this.cmdLocateDatabase);
            this.Controls.Add(this.cmdValidate);
            this.Controls.Add(this.txtPaymentFile);
            this.Controls.Add(this.txtTaxFile);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.txtDatabase);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.Name = "Form1";
            this.Text = "Tax Database Repair Tool";
            this.Load += new System.EventHandler(this.Form1_Load);
            this.groupBox1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.TextBox txtDatabase;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox txtTaxFile;
        private System.Windows.Forms.Button cmdValidate;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.ListBox lstResults;
        private System.Windows.Forms.Button cmdLocateDatabase;
        private System.Windows.Forms.Button cmdLocateTaxFile;
        private System.Windows.Forms.CheckBox chkCompactRepair;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.TextBox txtPaymentFile;
        private System.Windows.Forms.Button cmdLocatePaymentFile;
    }
}
