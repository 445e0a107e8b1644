namespace KeyLinkIIICsApp {
    partial class ConfigForm {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent() {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ConfigForm));
            this.button_ListKeycodes = new System.Windows.Forms.Button();
            this.treeView = new System.Windows.Forms.TreeView();
            this.button_Cancel = new System.Windows.Forms.Button();
            this.button_OK = new System.Windows.Forms.Button();
            this.textBox_Code = new System.Windows.Forms.TextBox();
            this.label_Voltage = new System.Windows.Forms.Label();
            this.label_Shape = new System.Windows.Forms.Label();
            this.label_Product = new System.Windows.Forms.Label();
            this.label_Type = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.SuspendLayout();
            //
            // button_ListKeycodes
            //
            this.button_ListKeycodes.CausesValidation = false;
            this.button_ListKeycodes.DialogResult = System.Windows.Forms.DialogResult.Yes;
            this.button_ListKeycodes.Location = new System.Drawing.Point(211, 321);
            this.button_ListKeycodes.Name = "button_ListKeycodes";
            this.button_ListKeycodes.Size = new System.Drawing.Size(129, 23);
            this.button_ListKeycodes.TabIndex = 29;
            this.button_ListKeycodes.Text = "List Keycodes";
            this.button_ListKeycodes.UseVisualStyleBackColor = true;
            //
            // treeView
            //
            this.treeView.Font = new System.Drawing.Font("Courier New", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.treeView.Location = new System.Drawing.Point(12, 47);
            this.treeView.Name = "treeView";
            this.treeView.Size = new System.Drawing.Size(378, 146);
            this.treeView.TabIndex = 16;
            this.treeView.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.treeView_AfterSelect);
            //
            // button_Cancel
            //
            this.button_Cancel.CausesValidation = false;
            this.button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.button_Cancel.Location = new System.Drawing.Point(211, 360);
            this.button_Cancel.Name = "button_Cancel";
            this.button_Cancel.Size = new System.Drawing.Size(75, 23);
            this.button_Cancel.TabIndex = 28;
            this.button_Cancel.Text = "Cancel";
            this.button_Cancel.UseVisualStyleBackColor = true;
            //
            // button_OK
            //
            this.button_OK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.button_OK.Location = new System.Drawing.Point(114, 360);
            this.button_OK.Name = "button_OK";
            this.button_OK.Size = new System.Drawing.Size(75, 23);
            this.button_OK.TabIndex = 27;
            this.button_OK.Text = "OK";
            this.button_OK.UseVisualStyleBackColor = true;
            this.button_OK.Click += new System.EventHandler(this.button_OK_Click);
            //
            // textBox_Code
            //
            this.textBox_Code.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper;
            this.textBox_Code.Location = new System.Drawing.Point(114, 321);
            this.textBox_Code.Name = "textBox_Code";
            this.textBox_Code.Size = new System.Drawing.Size(75, 20);
            this.textBox_Code.TabIndex = 26;
            //
            // label_Voltage
            //
            this.label_Voltage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.label_Voltage.Location = new System.Drawing.Point(114, 290);
            this.label_Voltage.Name = "label_Voltage";
            this.label_Voltage.Size = new System.Drawing.Size(226, 19);
            this.label_Voltage.TabIndex = 24;
            this.label_Voltage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            // label_Shape
            //
            this.label_Shape.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.label_Shape.Location = new System.Drawing.Point(114, 262);
            this.label_Shape.Name = "label_Shape";
            this.label_Shape.Size = new System.Drawing.Size(226, 19);
            this.label_Shape.TabIndex = 22;
            this.label_Shape.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            // label_Product
            //
            this.label_Product.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.label_Product.Location = new System.Drawing.Point(114, 234);
            this.label_Product.Name = "label_Product";
            this.label_Product.Size = new System.Drawing.Size(226, 19);
            this.label_Product.TabIndex = 20;
            this.label_Product.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            // label_Type
            //
            this.label_Type.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.label_Type.Location = new System.Drawing.Point(114, 206);
            this.label_Type.Name = "label_Type";
            this.label_Type.Size = new System.Drawing.Size(226, 19);
            this.label_Type.TabIndex = 18;
            this.label_Type.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            //
            // label6
            //
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(73, 321);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(35, 13);
            this.label6.TabIndex = 25;
            this.label6.Text = "Code:";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            //
            // label5
            //
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(62, 293);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(46, 13);
            this.label5.TabIndex = 23;
            this.label5.Text = "Voltage:";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            //
            // label4
            //
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(67, 265);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(41, 13);
            this.label4.TabIndex = 21;
            this.label4.Text = "Shape:";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            //
            // label3
            //
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(61, 237);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(47, 13);
            this.label3.TabIndex = 19;
            this.label3.Text = "Product:";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            //
            // label2
            //
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(74, 209);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(34, 13);
            this.label2.TabIndex = 17;
            this.label2.Text = "Type:";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            //
            // label1
            //
            this.label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.label1.Location = new System.Drawing.Point(11, 10);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(379, 33);
            this.label1.TabIndex = 15;
            this.label1.Text = "Make a selection from the list below or type the 5 character code from the keyco" +
                "des list if your part is not in the list.";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            //
            // ConfigForm
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(6.0F, 13.0F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(401, 392);
            this.Controls.Add(this.button_ListKeycodes);
            this.Controls.Add(this.treeView);
            this.Controls.Add(this.button_Cancel);
            this.Controls.Add(this.button_OK);
            this.Controls.Add(this.textBox_Code);
            this.Controls.Add(this.label_Voltage);
            this.Controls.Add(this.label_Shape);
            this.Controls.Add(this.label_Product);
            this.Controls.Add(this.label_Type);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ConfigForm";
            this.Text = "Configure Programmer";
            this.Load += new System.EventHandler(this.ConfigForm_Load);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private System.Windows.Forms.Button button_ListKeycodes;
        private System.Windows.Forms.TreeView treeView;
        private System.Windows.Forms.Button button_Cancel;
        private System.Windows.Forms.Button button_OK;
        private System.Windows.Forms.TextBox textBox_Code;
        private System.Windows.Forms.Label label_Voltage;
        private System.Windows.Forms.Label label_Shape;
        private System.Windows.Forms.Label label_Product;
        private System.Windows.Forms.Label label_Type;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label1;
    }
}
