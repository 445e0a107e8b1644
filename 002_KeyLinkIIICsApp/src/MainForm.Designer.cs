namespace KeyLinkIIICsApp
{
    partial class MainForm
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
            this.label_Config = new System.Windows.Forms.Label();
            this.button_Reset = new System.Windows.Forms.Button();
            this.label_Key = new System.Windows.Forms.Label();
            this.label_SizeBytes = new System.Windows.Forms.Label();
            this.label_SerialNo = new System.Windows.Forms.Label();
            this.statusTable = new System.Windows.Forms.TableLayoutPanel();
            this.label_AssyName = new System.Windows.Forms.Label();
            this.label_AssyVersion = new System.Windows.Forms.Label();
            this.label_Copyright = new System.Windows.Forms.Label();
            this.label_DLLVersion = new System.Windows.Forms.Label();
            this.textBox_FwVersion = new System.Windows.Forms.TextBox();
            this.label_BlockProt = new System.Windows.Forms.Label();
            this.label_ElecSig = new System.Windows.Forms.Label();
            this.label_Family = new System.Windows.Forms.Label();
            this.label_Memory = new System.Windows.Forms.Label();
            this.label_Voltage = new System.Windows.Forms.Label();
            this.label_PageSize = new System.Windows.Forms.Label();
            this.progressBar = new System.Windows.Forms.ProgressBar();
            this.transcript = new System.Windows.Forms.RichTextBox();
            this.groupBox_KeyLink3 = new System.Windows.Forms.GroupBox();
            this.pictureBox_Device = new System.Windows.Forms.PictureBox();
            this.button_Configure = new System.Windows.Forms.Button();
            this.groupBox_Data = new System.Windows.Forms.GroupBox();
            this.button_FileWrite = new System.Windows.Forms.Button();
            this.button_PageWrite = new System.Windows.Forms.Button();
            this.button_Verify = new System.Windows.Forms.Button();
            this.button_Read = new System.Windows.Forms.Button();
            this.button_Write = new System.Windows.Forms.Button();
            this.checkBox_HexDataPattern = new System.Windows.Forms.CheckBox();
            this.checkBox_HexByteCount = new System.Windows.Forms.CheckBox();
            this.checkBox_HexStartAddress = new System.Windows.Forms.CheckBox();
            this.textBox_StartAddress = new System.Windows.Forms.TextBox();
            this.textBox_DataPattern = new System.Windows.Forms.TextBox();
            this.textBox_ByteCount = new System.Windows.Forms.TextBox();
            this.label_DataPattern = new System.Windows.Forms.Label();
            this.label_ByteCount = new System.Windows.Forms.Label();
            this.label_StartAddress = new System.Windows.Forms.Label();
            this.groupBox_Erase = new System.Windows.Forms.GroupBox();
            this.checkBox_HexTranscript = new System.Windows.Forms.CheckBox();
            this.button_ScreenErase = new System.Windows.Forms.Button();
            this.textBox_SectorNo = new System.Windows.Forms.TextBox();
            this.button_BulkErase = new System.Windows.Forms.Button();
            this.button_SectorErase = new System.Windows.Forms.Button();
            this.groupBox_BlockProtect = new System.Windows.Forms.GroupBox();
            this.button_WriteBP = new System.Windows.Forms.Button();
            this.button_ReadBP = new System.Windows.Forms.Button();
            this.checkBox_BP0 = new System.Windows.Forms.CheckBox();
            this.checkBox_BP1 = new System.Windows.Forms.CheckBox();
            this.checkBox_BP2 = new System.Windows.Forms.CheckBox();
            this.openFileDialog_FileWrite = new System.Windows.Forms.OpenFileDialog();
            this.button_WriteExtended = new System.Windows.Forms.Button();
            this.textBox_ExtendedData = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.checkBox_HexExtendedData = new System.Windows.Forms.CheckBox();
            this.timer = new System.Windows.Forms.Timer(this.components);
            this.pictureBox_Sidebar = new System.Windows.Forms.PictureBox();
            this.statusTable.SuspendLayout();
            this.groupBox_KeyLink3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox_Device)).BeginInit();
            this.groupBox_Data.SuspendLayout();
            this.groupBox_Erase.SuspendLayout();
            this.groupBox_BlockProtect.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox_Sidebar)).BeginInit();
            this.SuspendLayout();
            // 
            // label_Config
            // 
            this.label_Config.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_Config.AutoSize = true;
            this.label_Config.BackColor = System.Drawing.SystemColors.Control;
            this.label_Config.Location = new System.Drawing.Point(5, 23);
            this.label_Config.Name = "label_Config";
            this.label_Config.Size = new System.Drawing.Size(139, 19);
            this.label_Config.TabIndex = 5;
            this.label_Config.Text = "Config";
            // 
            // button_Reset
            // 
            this.button_Reset.Location = new System.Drawing.Point(7, 48);
            this.button_Reset.Name = "button_Reset";
            this.button_Reset.Size = new System.Drawing.Size(75, 23);
            this.button_Reset.TabIndex = 3;
            this.button_Reset.Text = "Reset";
            this.button_Reset.UseVisualStyleBackColor = true;
            this.button_Reset.Click += new System.EventHandler(this.button_Reset_Click);
            // 
            // label_Key
            // 
            this.label_Key.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_Key.AutoSize = true;
            this.label_Key.Location = new System.Drawing.Point(152, 23);
            this.label_Key.Name = "label_Key";
            this.label_Key.Size = new System.Drawing.Size(139, 19);
            this.label_Key.TabIndex = 6;
            this.label_Key.Text = "Key";
            // 
            // label_SizeBytes
            // 
            this.label_SizeBytes.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_SizeBytes.AutoSize = true;
            this.label_SizeBytes.Location = new System.Drawing.Point(593, 44);
            this.label_SizeBytes.Name = "label_SizeBytes";
            this.label_SizeBytes.Size = new System.Drawing.Size(143, 21);
            this.label_SizeBytes.TabIndex = 14;
            this.label_SizeBytes.Text = "0 bytes";
            // 
            // label_SerialNo
            // 
            this.label_SerialNo.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_SerialNo.AutoSize = true;
            this.label_SerialNo.Location = new System.Drawing.Point(593, 23);
            this.label_SerialNo.Name = "label_SerialNo";
            this.label_SerialNo.Size = new System.Drawing.Size(143, 19);
            this.label_SerialNo.TabIndex = 9;
            this.label_SerialNo.Text = "Serial No:";
            // 
            // statusTable
            // 
            this.statusTable.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.statusTable.BackColor = System.Drawing.SystemColors.Control;
            this.statusTable.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset;
            this.statusTable.ColumnCount = 5;
            this.statusTable.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.statusTable.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.statusTable.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.statusTable.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.statusTable.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.statusTable.Controls.Add(this.label_AssyName, 0, 0);
            this.statusTable.Controls.Add(this.label_AssyVersion, 1, 0);
            this.statusTable.Controls.Add(this.label_Copyright, 2, 0);
            this.statusTable.Controls.Add(this.label_DLLVersion, 3, 0);
            this.statusTable.Controls.Add(this.textBox_FwVersion, 4, 0);
            this.statusTable.Controls.Add(this.label_Config, 0, 1);
            this.statusTable.Controls.Add(this.label_Key, 1, 1);
            this.statusTable.Controls.Add(this.label_BlockProt, 2, 1);
            this.statusTable.Controls.Add(this.label_ElecSig, 3, 1);
            this.statusTable.Controls.Add(this.label_SerialNo, 4, 1);
            this.statusTable.Controls.Add(this.label_SizeBytes, 4, 2);
            this.statusTable.Controls.Add(this.label_Family, 0, 2);
            this.statusTable.Controls.Add(this.label_Memory, 1, 2);
            this.statusTable.Controls.Add(this.label_Voltage, 2, 2);
            this.statusTable.Controls.Add(this.label_PageSize, 3, 2);
            this.statusTable.ForeColor = System.Drawing.SystemColors.ControlText;
            this.statusTable.Location = new System.Drawing.Point(-3, 609);
            this.statusTable.Name = "statusTable";
            this.statusTable.RowCount = 3;
            this.statusTable.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.statusTable.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.statusTable.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.statusTable.Size = new System.Drawing.Size(741, 67);
            this.statusTable.TabIndex = 10;
            // 
            // label_AssyName
            // 
            this.label_AssyName.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_AssyName.AutoSize = true;
            this.label_AssyName.Location = new System.Drawing.Point(5, 2);
            this.label_AssyName.Name = "label_AssyName";
            this.label_AssyName.Size = new System.Drawing.Size(139, 19);
            this.label_AssyName.TabIndex = 0;
            this.label_AssyName.Text = "Assy_Name";
            // 
            // label_AssyVersion
            // 
            this.label_AssyVersion.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_AssyVersion.AutoSize = true;
            this.label_AssyVersion.Location = new System.Drawing.Point(152, 2);
            this.label_AssyVersion.Name = "label_AssyVersion";
            this.label_AssyVersion.Size = new System.Drawing.Size(139, 19);
            this.label_AssyVersion.TabIndex = 1;
            this.label_AssyVersion.Text = "Assy_Version";
            // 
            // label_Copyright
            // 
            this.label_Copyright.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_Copyright.AutoSize = true;
            this.label_Copyright.Location = new System.Drawing.Point(299, 2);
            this.label_Copyright.Name = "label_Copyright";
            this.label_Copyright.Size = new System.Drawing.Size(139, 19);
            this.label_Copyright.TabIndex = 2;
            this.label_Copyright.Text = "Copyright";
            // 
            // label_DLLVersion
            // 
            this.label_DLLVersion.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_DLLVersion.AutoSize = true;
            this.label_DLLVersion.Location = new System.Drawing.Point(446, 2);
            this.label_DLLVersion.Name = "label_DLLVersion";
            this.label_DLLVersion.Size = new System.Drawing.Size(139, 19);
            this.label_DLLVersion.TabIndex = 3;
            this.label_DLLVersion.Text = "DLL Version";
            // 
            // textBox_FwVersion
            // 
            this.textBox_FwVersion.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.textBox_FwVersion.BackColor = System.Drawing.SystemColors.Control;
            this.textBox_FwVersion.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.textBox_FwVersion.Location = new System.Drawing.Point(593, 5);
            this.textBox_FwVersion.Name = "textBox_FwVersion";
            this.textBox_FwVersion.ReadOnly = true;
            this.textBox_FwVersion.Size = new System.Drawing.Size(143, 13);
            this.textBox_FwVersion.TabIndex = 4;
            this.textBox_FwVersion.TabStop = false;
            this.textBox_FwVersion.Text = "Fw Version";
            // 
            // label_BlockProt
            // 
            this.label_BlockProt.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_BlockProt.AutoSize = true;
            this.label_BlockProt.Location = new System.Drawing.Point(299, 23);
            this.label_BlockProt.Name = "label_BlockProt";
            this.label_BlockProt.Size = new System.Drawing.Size(139, 19);
            this.label_BlockProt.TabIndex = 7;
            this.label_BlockProt.Text = "Block Prot:";
            // 
            // label_ElecSig
            // 
            this.label_ElecSig.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_ElecSig.AutoSize = true;
            this.label_ElecSig.Location = new System.Drawing.Point(446, 23);
            this.label_ElecSig.Name = "label_ElecSig";
            this.label_ElecSig.Size = new System.Drawing.Size(139, 19);
            this.label_ElecSig.TabIndex = 8;
            this.label_ElecSig.Text = "Elec Sig:";
            // 
            // label_Family
            // 
            this.label_Family.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_Family.AutoSize = true;
            this.label_Family.Location = new System.Drawing.Point(5, 44);
            this.label_Family.Name = "label_Family";
            this.label_Family.Size = new System.Drawing.Size(139, 21);
            this.label_Family.TabIndex = 10;
            this.label_Family.Text = "Family";
            // 
            // label_Memory
            // 
            this.label_Memory.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_Memory.AutoSize = true;
            this.label_Memory.Location = new System.Drawing.Point(152, 44);
            this.label_Memory.Name = "label_Memory";
            this.label_Memory.Size = new System.Drawing.Size(139, 21);
            this.label_Memory.TabIndex = 11;
            this.label_Memory.Text = "Memory";
            // 
            // label_Voltage
            // 
            this.label_Voltage.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_Voltage.AutoSize = true;
            this.label_Voltage.Location = new System.Drawing.Point(299, 44);
            this.label_Voltage.Name = "label_Voltage";
            this.label_Voltage.Size = new System.Drawing.Size(139, 21);
            this.label_Voltage.TabIndex = 12;
            this.label_Voltage.Text = "Voltage";
            // 
            // label_PageSize
            // 
            this.label_PageSize.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_PageSize.AutoSize = true;
            this.label_PageSize.Location = new System.Drawing.Point(446, 44);
            this.label_PageSize.Name = "label_PageSize";
            this.label_PageSize.Size = new System.Drawing.Size(139, 21);
            this.label_PageSize.TabIndex = 13;
            this.label_PageSize.Text = "Page Size";
            // 
            // progressBar
            // 
            this.progressBar.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.progressBar.Location = new System.Drawing.Point(5, 580);
            this.progressBar.Name = "progressBar";
            this.progressBar.Size = new System.Drawing.Size(630, 23);
            this.progressBar.TabIndex = 9;
            this.progressBar.Visible = false;
            // 
            // transcript
            // 
            this.transcript.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.transcript.Font = new System.Drawing.Font("Courier New", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.transcript.Location = new System.Drawing.Point(5, 4);
            this.transcript.Name = "transcript";
            this.transcript.ReadOnly = true;
            this.transcript.Size = new System.Drawing.Size(728, 268);
            this.transcript.TabIndex = 0;
            this.transcript.TabStop = false;
            this.transcript.Text = "";
            // 
            // groupBox_KeyLink3
            // 
            this.groupBox_KeyLink3.Controls.Add(this.pictureBox_Device);
            this.groupBox_KeyLink3.Controls.Add(this.button_Configure);
            this.groupBox_KeyLink3.Controls.Add(this.button_Reset);
            this.groupBox_KeyLink3.Location = new System.Drawing.Point(438, 401);
            this.groupBox_KeyLink3.Name = "groupBox_KeyLink3";
            this.groupBox_KeyLink3.Size = new System.Drawing.Size(197, 79);
            this.groupBox_KeyLink3.TabIndex = 8;
            this.groupBox_KeyLink3.TabStop = false;
            this.groupBox_KeyLink3.Text = "KeyLink III";
            // 
            // pictureBox_Device
            // 
            this.pictureBox_Device.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.pictureBox_Device.Image = global::KeyLinkIIICsApp.Properties.Resources.devNoReader;
            this.pictureBox_Device.InitialImage = null;
            this.pictureBox_Device.Location = new System.Drawing.Point(90, 19);
            this.pictureBox_Device.Name = "pictureBox_Device";
            this.pictureBox_Device.Size = new System.Drawing.Size(96, 48);
            this.pictureBox_Device.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.pictureBox_Device.TabIndex = 4;
            this.pictureBox_Device.TabStop = false;
            // 
            // button_Configure
            // 
            this.button_Configure.Location = new System.Drawing.Point(7, 19);
            this.button_Configure.Name = "button_Configure";
            this.button_Configure.Size = new System.Drawing.Size(75, 23);
            this.button_Configure.TabIndex = 2;
            this.button_Configure.Text = "Set Config";
            this.button_Configure.UseVisualStyleBackColor = true;
            this.button_Configure.Click += new System.EventHandler(this.button_Configure_Click);
            // 
            // groupBox_Data
            // 
            this.groupBox_Data.Controls.Add(this.button_FileWrite);
            this.groupBox_Data.Controls.Add(this.button_PageWrite);
            this.groupBox_Data.Controls.Add(this.button_Verify);
            this.groupBox_Data.Controls.Add(this.button_Read);
            this.groupBox_Data.Controls.Add(this.button_Write);
            this.groupBox_Data.Controls.Add(this.checkBox_HexDataPattern);
            this.groupBox_Data.Controls.Add(this.checkBox_HexByteCount);
            this.groupBox_Data.Controls.Add(this.checkBox_HexStartAddress);
            this.groupBox_Data.Controls.Add(this.textBox_StartAddress);
            this.groupBox_Data.Controls.Add(this.textBox_DataPattern);
            this.groupBox_Data.Controls.Add(this.textBox_ByteCount);
            this.groupBox_Data.Controls.Add(this.label_DataPattern);
            this.groupBox_Data.Controls.Add(this.label_ByteCount);
            this.groupBox_Data.Controls.Add(this.label_StartAddress);
            this.groupBox_Data.Location = new System.Drawing.Point(13, 279);
            this.groupBox_Data.Name = "groupBox_Data";
            this.groupBox_Data.Size = new System.Drawing.Size(411, 116);
            this.groupBox_Data.TabIndex = 1;
            this.groupBox_Data.TabStop = false;
            this.groupBox_Data.Text = "Data";
            // 
            // button_FileWrite
            // 
            this.button_FileWrite.Location = new System.Drawing.Point(239, 83);
            this.button_FileWrite.Name = "button_FileWrite";
            this.button_FileWrite.Size = new System.Drawing.Size(75, 23);
            this.button_FileWrite.TabIndex = 13;
            this.button_FileWrite.Text = "File Write";
            this.button_FileWrite.UseVisualStyleBackColor = true;
            this.button_FileWrite.Click += new System.EventHandler(this.button_FileWrite_Click);
            // 
            // button_PageWrite
            // 
            this.button_PageWrite.Location = new System.Drawing.Point(239, 51);
            this.button_PageWrite.Name = "button_PageWrite";
            this.button_PageWrite.Size = new System.Drawing.Size(75, 23);
            this.button_PageWrite.TabIndex = 11;
            this.button_PageWrite.Text = "Page Write";
            this.button_PageWrite.UseVisualStyleBackColor = true;
            this.button_PageWrite.Click += new System.EventHandler(this.button_PageWrite_Click);
            // 
            // button_Verify
            // 
            this.button_Verify.Location = new System.Drawing.Point(320, 51);
            this.button_Verify.Name = "button_Verify";
            this.button_Verify.Size = new System.Drawing.Size(75, 23);
            this.button_Verify.TabIndex = 12;
            this.button_Verify.Text = "Verify";
            this.button_Verify.UseVisualStyleBackColor = true;
            this.button_Verify.Click += new System.EventHandler(this.button_Verify_Click);
            // 
            // button_Read
            // 
            this.button_Read.Location = new System.Drawing.Point(320, 19);
            this.button_Read.Name = "button_Read";
            this.button_Read.Size = new System.Drawing.Size(75, 23);
            this.button_Read.TabIndex = 10;
            this.button_Read.Text = "Read";
            this.button_Read.UseVisualStyleBackColor = true;
            this.button_Read.Click += new System.EventHandler(this.button_Read_Click);
            // 
            // button_Write
            // 
            this.button_Write.Location = new System.Drawing.Point(239, 19);
            this.button_Write.Name = "button_Write";
            this.button_Write.Size = new System.Drawing.Size(75, 23);
            this.button_Write.TabIndex = 9;
            this.button_Write.Text = "Write";
            this.button_Write.UseVisualStyleBackColor = true;
            this.button_Write.Click += new System.EventHandler(this.button_Write_Click);
            // 
            // checkBox_HexDataPattern
            // 
            this.checkBox_HexDataPattern.AutoSize = true;
            this.checkBox_HexDataPattern.Location = new System.Drawing.Point(188, 86);
            this.checkBox_HexDataPattern.Name = "checkBox_HexDataPattern";
            this.checkBox_HexDataPattern.Size = new System.Drawing.Size(45, 17);
            this.checkBox_HexDataPattern.TabIndex = 8;
            this.checkBox_HexDataPattern.Text = "Hex";
            this.checkBox_HexDataPattern.UseVisualStyleBackColor = true;
            // 
            // checkBox_HexByteCount
            // 
            this.checkBox_HexByteCount.AutoSize = true;
            this.checkBox_HexByteCount.Location = new System.Drawing.Point(188, 54);
            this.checkBox_HexByteCount.Name = "checkBox_HexByteCount";
            this.checkBox_HexByteCount.Size = new System.Drawing.Size(45, 17);
            this.checkBox_HexByteCount.TabIndex = 5;
            this.checkBox_HexByteCount.Text = "Hex";
            this.checkBox_HexByteCount.UseVisualStyleBackColor = true;
            this.checkBox_HexByteCount.CheckedChanged += new System.EventHandler(this.checkBox_HexByteCount_CheckedChanged);
            // 
            // checkBox_HexStartAddress
            // 
            this.checkBox_HexStartAddress.AutoSize = true;
            this.checkBox_HexStartAddress.Location = new System.Drawing.Point(188, 22);
            this.checkBox_HexStartAddress.Name = "checkBox_HexStartAddress";
            this.checkBox_HexStartAddress.Size = new System.Drawing.Size(45, 17);
            this.checkBox_HexStartAddress.TabIndex = 2;
            this.checkBox_HexStartAddress.Text = "Hex";
            this.checkBox_HexStartAddress.UseVisualStyleBackColor = true;
            this.checkBox_HexStartAddress.CheckedChanged += new System.EventHandler(this.checkBox_HexStartAddress_CheckedChanged);
            // 
            // textBox_StartAddress
            // 
            this.textBox_StartAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper;
            this.textBox_StartAddress.Location = new System.Drawing.Point(98, 20);
            this.textBox_StartAddress.Name = "textBox_StartAddress";
            this.textBox_StartAddress.Size = new System.Drawing.Size(84, 20);
            this.textBox_StartAddress.TabIndex = 1;
            // 
            // textBox_DataPattern
            // 
            this.textBox_DataPattern.Location = new System.Drawing.Point(98, 84);
            this.textBox_DataPattern.Name = "textBox_DataPattern";
            this.textBox_DataPattern.Size = new System.Drawing.Size(84, 20);
            this.textBox_DataPattern.TabIndex = 7;
            this.textBox_DataPattern.TextChanged += new System.EventHandler(this.textBox_DataPattern_TextChanged);
            // 
            // textBox_ByteCount
            // 
            this.textBox_ByteCount.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper;
            this.textBox_ByteCount.Location = new System.Drawing.Point(98, 52);
            this.textBox_ByteCount.Name = "textBox_ByteCount";
            this.textBox_ByteCount.Size = new System.Drawing.Size(84, 20);
            this.textBox_ByteCount.TabIndex = 4;
            // 
            // label_DataPattern
            // 
            this.label_DataPattern.AutoSize = true;
            this.label_DataPattern.Location = new System.Drawing.Point(7, 84);
            this.label_DataPattern.Name = "label_DataPattern";
            this.label_DataPattern.Size = new System.Drawing.Size(67, 13);
            this.label_DataPattern.TabIndex = 6;
            this.label_DataPattern.Text = "Data Pattern";
            // 
            // label_ByteCount
            // 
            this.label_ByteCount.AutoSize = true;
            this.label_ByteCount.Location = new System.Drawing.Point(7, 52);
            this.label_ByteCount.Name = "label_ByteCount";
            this.label_ByteCount.Size = new System.Drawing.Size(85, 13);
            this.label_ByteCount.TabIndex = 3;
            this.label_ByteCount.Text = "Number of Bytes";
            // 
            // label_StartAddress
            // 
            this.label_StartAddress.AutoSize = true;
            this.label_StartAddress.Location = new System.Drawing.Point(7, 20);
            this.label_StartAddress.Name = "label_StartAddress";
            this.label_StartAddress.Size = new System.Drawing.Size(70, 13);
            this.label_StartAddress.TabIndex = 0;
            this.label_StartAddress.Text = "Start Address";
            // 
            // groupBox_Erase
            // 
            this.groupBox_Erase.Controls.Add(this.checkBox_HexTranscript);
            this.groupBox_Erase.Controls.Add(this.button_ScreenErase);
            this.groupBox_Erase.Controls.Add(this.textBox_SectorNo);
            this.groupBox_Erase.Controls.Add(this.button_BulkErase);
            this.groupBox_Erase.Controls.Add(this.button_SectorErase);
            this.groupBox_Erase.Location = new System.Drawing.Point(438, 279);
            this.groupBox_Erase.Name = "groupBox_Erase";
            this.groupBox_Erase.Size = new System.Drawing.Size(197, 116);
            this.groupBox_Erase.TabIndex = 2;
            this.groupBox_Erase.TabStop = false;
            this.groupBox_Erase.Text = "Erase";
            // 
            // checkBox_HexTranscript
            // 
            this.checkBox_HexTranscript.AutoSize = true;
            this.checkBox_HexTranscript.Checked = true;
            this.checkBox_HexTranscript.CheckState = System.Windows.Forms.CheckState.Checked;
            this.checkBox_HexTranscript.Location = new System.Drawing.Point(96, 87);
            this.checkBox_HexTranscript.Name = "checkBox_HexTranscript";
            this.checkBox_HexTranscript.Size = new System.Drawing.Size(45, 17);
            this.checkBox_HexTranscript.TabIndex = 4;
            this.checkBox_HexTranscript.Text = "Hex";
            this.checkBox_HexTranscript.UseVisualStyleBackColor = true;
            // 
            // button_ScreenErase
            // 
            this.button_ScreenErase.Location = new System.Drawing.Point(7, 83);
            this.button_ScreenErase.Name = "button_ScreenErase";
            this.button_ScreenErase.Size = new System.Drawing.Size(83, 23);
            this.button_ScreenErase.TabIndex = 3;
            this.button_ScreenErase.Text = "Transcript";
            this.button_ScreenErase.UseVisualStyleBackColor = true;
            this.button_ScreenErase.Click += new System.EventHandler(this.button_ScreenErase_Click);
            // 
            // textBox_SectorNo
            // 
            this.textBox_SectorNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper;
            this.textBox_SectorNo.Location = new System.Drawing.Point(96, 20);
            this.textBox_SectorNo.Name = "textBox_SectorNo";
            this.textBox_SectorNo.Size = new System.Drawing.Size(46, 20);
            this.textBox_SectorNo.TabIndex = 0;
            // 
            // button_BulkErase
            // 
            this.button_BulkErase.Location = new System.Drawing.Point(7, 51);
            this.button_BulkErase.Name = "button_BulkErase";
            this.button_BulkErase.Size = new System.Drawing.Size(83, 23);
            this.button_BulkErase.TabIndex = 2;
            this.button_BulkErase.Text = "Bulk Erase";
            this.button_BulkErase.UseVisualStyleBackColor = true;
            this.button_BulkErase.Click += new System.EventHandler(this.button_BulkErase_Click);
            // 
            // button_SectorErase
            // 
            this.button_SectorErase.Location = new System.Drawing.Point(7, 19);
            this.button_SectorErase.Name = "button_SectorErase";
            this.button_SectorErase.Size = new System.Drawing.Size(83, 23);
            this.button_SectorErase.TabIndex = 1;
            this.button_SectorErase.Text = "Sector Erase";
            this.button_SectorErase.UseVisualStyleBackColor = true;
            this.button_SectorErase.Click += new System.EventHandler(this.button_SectorErase_Click);
            // 
            // groupBox_BlockProtect
            // 
            this.groupBox_BlockProtect.Controls.Add(this.button_WriteBP);
            this.groupBox_BlockProtect.Controls.Add(this.button_ReadBP);
            this.groupBox_BlockProtect.Controls.Add(this.checkBox_BP0);
            this.groupBox_BlockProtect.Controls.Add(this.checkBox_BP1);
            this.groupBox_BlockProtect.Controls.Add(this.checkBox_BP2);
            this.groupBox_BlockProtect.Location = new System.Drawing.Point(191, 401);
            this.groupBox_BlockProtect.Name = "groupBox_BlockProtect";
            this.groupBox_BlockProtect.Size = new System.Drawing.Size(233, 79);
            this.groupBox_BlockProtect.TabIndex = 7;
            this.groupBox_BlockProtect.TabStop = false;
            this.groupBox_BlockProtect.Text = "Block Protect";
            // 
            // button_WriteBP
            // 
            this.button_WriteBP.Location = new System.Drawing.Point(131, 48);
            this.button_WriteBP.Name = "button_WriteBP";
            this.button_WriteBP.Size = new System.Drawing.Size(87, 23);
            this.button_WriteBP.TabIndex = 4;
            this.button_WriteBP.Text = "Write BP Bits";
            this.button_WriteBP.UseVisualStyleBackColor = true;
            this.button_WriteBP.Click += new System.EventHandler(this.button_WriteBP_Click);
            // 
            // button_ReadBP
            // 
            this.button_ReadBP.Location = new System.Drawing.Point(131, 19);
            this.button_ReadBP.Name = "button_ReadBP";
            this.button_ReadBP.Size = new System.Drawing.Size(87, 23);
            this.button_ReadBP.TabIndex = 3;
            this.button_ReadBP.Text = "Read BP Bits";
            this.button_ReadBP.UseVisualStyleBackColor = true;
            this.button_ReadBP.Click += new System.EventHandler(this.button_ReadBP_Click);
            // 
            // checkBox_BP0
            // 
            this.checkBox_BP0.AutoSize = true;
            this.checkBox_BP0.CheckAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.checkBox_BP0.Location = new System.Drawing.Point(80, 25);
            this.checkBox_BP0.Name = "checkBox_BP0";
            this.checkBox_BP0.Size = new System.Drawing.Size(31, 31);
            this.checkBox_BP0.TabIndex = 2;
            this.checkBox_BP0.Text = "BP0";
            this.checkBox_BP0.UseVisualStyleBackColor = true;
            this.checkBox_BP0.CheckedChanged += new System.EventHandler(this.checkBox_BP_CheckedChanged);
            // 
            // checkBox_BP1
            // 
            this.checkBox_BP1.AutoSize = true;
            this.checkBox_BP1.CheckAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.checkBox_BP1.Location = new System.Drawing.Point(45, 25);
            this.checkBox_BP1.Name = "checkBox_BP1";
            this.checkBox_BP1.Size = new System.Drawing.Size(31, 31);
            this.checkBox_BP1.TabIndex = 1;
            this.checkBox_BP1.Text = "BP1";
            this.checkBox_BP1.UseVisualStyleBackColor = true;
            this.checkBox_BP1.CheckedChanged += new System.EventHandler(this.checkBox_BP_CheckedChanged);
            // 
            // checkBox_BP2
            // 
            this.checkBox_BP2.AutoSize = true;
            this.checkBox_BP2.CheckAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.checkBox_BP2.Location = new System.Drawing.Point(10, 25);
            this.checkBox_BP2.Name = "checkBox_BP2";
            this.checkBox_BP2.Size = new System.Drawing.Size(31, 31);
            this.checkBox_BP2.TabIndex = 0;
            this.checkBox_BP2.Text = "BP2";
            this.checkBox_BP2.UseVisualStyleBackColor = true;
            this.checkBox_BP2.CheckedChanged += new System.EventHandler(this.checkBox_BP_CheckedChanged);
            // 
            // openFileDialog_FileWrite
            // 
            this.openFileDialog_FileWrite.AddExtension = false;
            this.openFileDialog_FileWrite.Filter = "All files|*.*|Binary files|*.bin";
            this.openFileDialog_FileWrite.SupportMultiDottedExtensions = true;
            // 
            // button_WriteExtended
            // 
            this.button_WriteExtended.Location = new System.Drawing.Point(12, 434);
            this.button_WriteExtended.Name = "button_WriteExtended";
            this.button_WriteExtended.Size = new System.Drawing.Size(122, 23);
            this.button_WriteExtended.TabIndex = 3;
            this.button_WriteExtended.Text = "Write Extended Data";
            this.button_WriteExtended.UseVisualStyleBackColor = true;
            this.button_WriteExtended.Click += new System.EventHandler(this.button_WriteExtended_Click);
            // 
            // textBox_ExtendedData
            // 
            this.textBox_ExtendedData.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
            this.textBox_ExtendedData.Font = new System.Drawing.Font("Courier New", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.textBox_ExtendedData.Location = new System.Drawing.Point(5, 488);
            this.textBox_ExtendedData.MaxLength = 2147483647;
            this.textBox_ExtendedData.Multiline = true;
            this.textBox_ExtendedData.Name = "textBox_ExtendedData";
            this.textBox_ExtendedData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.textBox_ExtendedData.Size = new System.Drawing.Size(630, 86);
            this.textBox_ExtendedData.TabIndex = 6;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(20, 468);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(78, 13);
            this.label1.TabIndex = 5;
            this.label1.Text = "Extended Data";
            // 
            // checkBox_HexExtendedData
            // 
            this.checkBox_HexExtendedData.AutoSize = true;
            this.checkBox_HexExtendedData.Location = new System.Drawing.Point(140, 438);
            this.checkBox_HexExtendedData.Name = "checkBox_HexExtendedData";
            this.checkBox_HexExtendedData.Size = new System.Drawing.Size(45, 17);
            this.checkBox_HexExtendedData.TabIndex = 4;
            this.checkBox_HexExtendedData.Text = "Hex";
            this.checkBox_HexExtendedData.UseVisualStyleBackColor = true;
            // 
            // timer
            // 
            this.timer.Interval = 500;
            this.timer.Tick += new System.EventHandler(this.timer_Tick);
            // 
            // pictureBox_Sidebar
            // 
            this.pictureBox_Sidebar.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.pictureBox_Sidebar.BackgroundImage = global::KeyLinkIIICsApp.Properties.Resources.Sidebar;
            this.pictureBox_Sidebar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.pictureBox_Sidebar.ImageLocation = "";
            this.pictureBox_Sidebar.Location = new System.Drawing.Point(641, 278);
            this.pictureBox_Sidebar.Name = "pictureBox_Sidebar";
            this.pictureBox_Sidebar.Size = new System.Drawing.Size(92, 325);
            this.pictureBox_Sidebar.TabIndex = 21;
            this.pictureBox_Sidebar.TabStop = false;
            // 
            // MainForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(738, 675);
            this.Controls.Add(this.checkBox_HexExtendedData);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.textBox_ExtendedData);
            this.Controls.Add(this.button_WriteExtended);
            this.Controls.Add(this.groupBox_BlockProtect);
            this.Controls.Add(this.groupBox_Erase);
            this.Controls.Add(this.groupBox_Data);
            this.Controls.Add(this.groupBox_KeyLink3);
            this.Controls.Add(this.transcript);
            this.Controls.Add(this.pictureBox_Sidebar);
            this.Controls.Add(this.progressBar);
            this.Controls.Add(this.statusTable);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimumSize = new System.Drawing.Size(650, 709);
            this.Name = "MainForm";
            this.Text = "Series III Programmer Sample CSharp App";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.MainForm_FormClosing);
            this.Load += new System.EventHandler(this.MainForm_Load);
            this.statusTable.ResumeLayout(false);
            this.statusTable.PerformLayout();
            this.groupBox_KeyLink3.ResumeLayout(false);
            this.groupBox_KeyLink3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox_Device)).EndInit();
            this.groupBox_Data.ResumeLayout(false);
            this.groupBox_Data.PerformLayout();
            this.groupBox_Erase.ResumeLayout(false);
            this.groupBox_Erase.PerformLayout();
            this.groupBox_BlockProtect.ResumeLayout(false);
            this.groupBox_BlockProtect.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox_Sidebar)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion

        private System.Windows.Forms.Label label_Config;
        private System.Windows.Forms.Button button_Reset;
        private System.Windows.Forms.Label label_Key;
        private System.Windows.Forms.Label label_SizeBytes;
        private System.Windows.Forms.Label label_SerialNo;
        private System.Windows.Forms.TableLayoutPanel statusTable;
        private System.Windows.Forms.Label label_AssyName;
        private System.Windows.Forms.Label label_AssyVersion;
        private System.Windows.Forms.Label label_Copyright;
        private System.Windows.Forms.Label label_DLLVersion;
        private System.Windows.Forms.TextBox textBox_FwVersion;
        private System.Windows.Forms.Label label_ElecSig;
        private System.Windows.Forms.Label label_BlockProt;
        private System.Windows.Forms.Label label_Family;
        private System.Windows.Forms.Label label_Memory;
        private System.Windows.Forms.Label label_Voltage;
        private System.Windows.Forms.Label label_PageSize;
        private System.Windows.Forms.ProgressBar progressBar;
        private System.Windows.Forms.PictureBox pictureBox_Sidebar;
        private System.Windows.Forms.RichTextBox transcript;
        private System.Windows.Forms.GroupBox groupBox_KeyLink3;
        private System.Windows.Forms.Button button_Configure;
        private System.Windows.Forms.GroupBox groupBox_Data;
        private System.Windows.Forms.GroupBox groupBox_Erase;
        private System.Windows.Forms.TextBox textBox_SectorNo;
        private System.Windows.Forms.Button button_BulkErase;
        private System.Windows.Forms.Button button_SectorErase;
        private System.Windows.Forms.Button button_FileWrite;
        private System.Windows.Forms.Button button_PageWrite;
        private System.Windows.Forms.Button button_Verify;
        private System.Windows.Forms.Button button_Read;
        private System.Windows.Forms.Button button_Write;
        private System.Windows.Forms.CheckBox checkBox_HexDataPattern;
        private System.Windows.Forms.CheckBox checkBox_HexByteCount;
        private System.Windows.Forms.CheckBox checkBox_HexStartAddress;
        private System.Windows.Forms.TextBox textBox_StartAddress;
        private System.Windows.Forms.TextBox textBox_DataPattern;
        private System.Windows.Forms.TextBox textBox_ByteCount;
        private System.Windows.Forms.Label label_DataPattern;
        private System.Windows.Forms.Label label_ByteCount;
        private System.Windows.Forms.Label label_StartAddress;
        private System.Windows.Forms.GroupBox groupBox_BlockProtect;
        private System.Windows.Forms.Button button_WriteBP;
        private System.Windows.Forms.Button button_ReadBP;
        private System.Windows.Forms.CheckBox checkBox_BP0;
        private System.Windows.Forms.CheckBox checkBox_BP1;
        private System.Windows.Forms.CheckBox checkBox_BP2;
        private System.Windows.Forms.Button button_ScreenErase;
        private System.Windows.Forms.OpenFileDialog openFileDialog_FileWrite;
        private System.Windows.Forms.Button button_WriteExtended;
        private System.Windows.Forms.TextBox textBox_ExtendedData;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.CheckBox checkBox_HexExtendedData;
        private System.Windows.Forms.CheckBox checkBox_HexTranscript;
        private System.Windows.Forms.Timer timer;
        private System.Windows.Forms.PictureBox pictureBox_Device;
    }
}
