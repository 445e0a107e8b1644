<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.button_ScreenErase = New System.Windows.Forms.Button()
        Me.textBox_SectorNo = New System.Windows.Forms.TextBox()
        Me.button_BulkErase = New System.Windows.Forms.Button()
        Me.groupBox_BlockProtect = New System.Windows.Forms.GroupBox()
        Me.button_WriteBP = New System.Windows.Forms.Button()
        Me.button_ReadBP = New System.Windows.Forms.Button()
        Me.checkBox_BP0 = New System.Windows.Forms.CheckBox()
        Me.checkBox_BP1 = New System.Windows.Forms.CheckBox()
        Me.checkBox_BP2 = New System.Windows.Forms.CheckBox()
        Me.label_Config = New System.Windows.Forms.Label()
        Me.button_SectorErase = New System.Windows.Forms.Button()
        Me.checkBox_HexTranscript = New System.Windows.Forms.CheckBox()
        Me.button_PageWrite = New System.Windows.Forms.Button()
        Me.groupBox_Erase = New System.Windows.Forms.GroupBox()
        Me.button_Verify = New System.Windows.Forms.Button()
        Me.button_Read = New System.Windows.Forms.Button()
        Me.button_Write = New System.Windows.Forms.Button()
        Me.checkBox_HexExtendedData = New System.Windows.Forms.CheckBox()
        Me.textBox_ExtendedData = New System.Windows.Forms.TextBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.button_WriteExtended = New System.Windows.Forms.Button()
        Me.openFileDialog_FileWrite = New System.Windows.Forms.OpenFileDialog()
        Me.button_FileWrite = New System.Windows.Forms.Button()
        Me.label_AssyName = New System.Windows.Forms.Label()
        Me.label_AssyVersion = New System.Windows.Forms.Label()
        Me.label_Copyright = New System.Windows.Forms.Label()
        Me.label_DLLVersion = New System.Windows.Forms.Label()
        Me.textBox_FwVersion = New System.Windows.Forms.TextBox()
        Me.label_Key = New System.Windows.Forms.Label()
        Me.label_BlockProt = New System.Windows.Forms.Label()
        Me.label_ElecSig = New System.Windows.Forms.Label()
        Me.label_SerialNo = New System.Windows.Forms.Label()
        Me.groupBox_Data = New System.Windows.Forms.GroupBox()
        Me.checkBox_HexDataPattern = New System.Windows.Forms.CheckBox()
        Me.checkBox_HexByteCount = New System.Windows.Forms.CheckBox()
        Me.checkBox_HexStartAddress = New System.Windows.Forms.CheckBox()
        Me.textBox_StartAddress = New System.Windows.Forms.TextBox()
        Me.textBox_DataPattern = New System.Windows.Forms.TextBox()
        Me.textBox_ByteCount = New System.Windows.Forms.TextBox()
        Me.label_DataPattern = New System.Windows.Forms.Label()
        Me.label_ByteCount = New System.Windows.Forms.Label()
        Me.label_StartAddress = New System.Windows.Forms.Label()
        Me.label_SizeBytes = New System.Windows.Forms.Label()
        Me.label_Family = New System.Windows.Forms.Label()
        Me.label_Memory = New System.Windows.Forms.Label()
        Me.label_Voltage = New System.Windows.Forms.Label()
        Me.statusTable = New System.Windows.Forms.TableLayoutPanel()
        Me.label_PageSize = New System.Windows.Forms.Label()
        Me.button_Reset = New System.Windows.Forms.Button()
        Me.groupBox_KeyLink3 = New System.Windows.Forms.GroupBox()
        Me.pictureBox_Device = New System.Windows.Forms.PictureBox()
        Me.button_Configure = New System.Windows.Forms.Button()
        Me.transcript = New System.Windows.Forms.RichTextBox()
        Me.progressBar = New System.Windows.Forms.ProgressBar()
        Me.pictureBox_Sidebar = New System.Windows.Forms.PictureBox()
        Me.groupBox_BlockProtect.SuspendLayout()
        Me.groupBox_Erase.SuspendLayout()
        Me.groupBox_Data.SuspendLayout()
        Me.statusTable.SuspendLayout()
        Me.groupBox_KeyLink3.SuspendLayout()
        CType(Me.pictureBox_Device, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureBox_Sidebar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'button_ScreenErase
        '
        Me.button_ScreenErase.Location = New System.Drawing.Point(7, 83)
        Me.button_ScreenErase.Name = "button_ScreenErase"
        Me.button_ScreenErase.Size = New System.Drawing.Size(83, 23)
        Me.button_ScreenErase.TabIndex = 3
        Me.button_ScreenErase.Text = "Transcript"
        Me.button_ScreenErase.UseVisualStyleBackColor = True
        '
        'textBox_SectorNo
        '
        Me.textBox_SectorNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.textBox_SectorNo.Location = New System.Drawing.Point(96, 20)
        Me.textBox_SectorNo.Name = "textBox_SectorNo"
        Me.textBox_SectorNo.Size = New System.Drawing.Size(46, 20)
        Me.textBox_SectorNo.TabIndex = 0
        '
        'button_BulkErase
        '
        Me.button_BulkErase.Location = New System.Drawing.Point(7, 51)
        Me.button_BulkErase.Name = "button_BulkErase"
        Me.button_BulkErase.Size = New System.Drawing.Size(83, 23)
        Me.button_BulkErase.TabIndex = 2
        Me.button_BulkErase.Text = "Bulk Erase"
        Me.button_BulkErase.UseVisualStyleBackColor = True
        '
        'groupBox_BlockProtect
        '
        Me.groupBox_BlockProtect.Controls.Add(Me.button_WriteBP)
        Me.groupBox_BlockProtect.Controls.Add(Me.button_ReadBP)
        Me.groupBox_BlockProtect.Controls.Add(Me.checkBox_BP0)
        Me.groupBox_BlockProtect.Controls.Add(Me.checkBox_BP1)
        Me.groupBox_BlockProtect.Controls.Add(Me.checkBox_BP2)
        Me.groupBox_BlockProtect.Location = New System.Drawing.Point(193, 398)
        Me.groupBox_BlockProtect.Name = "groupBox_BlockProtect"
        Me.groupBox_BlockProtect.Size = New System.Drawing.Size(233, 79)
        Me.groupBox_BlockProtect.TabIndex = 29
        Me.groupBox_BlockProtect.TabStop = False
        Me.groupBox_BlockProtect.Text = "Block Protect"
        '
        'button_WriteBP
        '
        Me.button_WriteBP.Location = New System.Drawing.Point(131, 48)
        Me.button_WriteBP.Name = "button_WriteBP"
        Me.button_WriteBP.Size = New System.Drawing.Size(87, 23)
        Me.button_WriteBP.TabIndex = 4
        Me.button_WriteBP.Text = "Write BP Bits"
        Me.button_WriteBP.UseVisualStyleBackColor = True
        '
        'button_ReadBP
        '
        Me.button_ReadBP.Location = New System.Drawing.Point(131, 19)
        Me.button_ReadBP.Name = "button_ReadBP"
        Me.button_ReadBP.Size = New System.Drawing.Size(87, 23)
        Me.button_ReadBP.TabIndex = 3
        Me.button_ReadBP.Text = "Read BP Bits"
        Me.button_ReadBP.UseVisualStyleBackColor = True
        '
        'checkBox_BP0
        '
        Me.checkBox_BP0.AutoSize = True
        Me.checkBox_BP0.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.checkBox_BP0.Location = New System.Drawing.Point(80, 25)
        Me.checkBox_BP0.Name = "checkBox_BP0"
        Me.checkBox_BP0.Size = New System.Drawing.Size(31, 31)
        Me.checkBox_BP0.TabIndex = 2
        Me.checkBox_BP0.Text = "BP0"
        Me.checkBox_BP0.UseVisualStyleBackColor = True
        '
        'checkBox_BP1
        '
        Me.checkBox_BP1.AutoSize = True
        Me.checkBox_BP1.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.checkBox_BP1.Location = New System.Drawing.Point(45, 25)
        Me.checkBox_BP1.Name = "checkBox_BP1"
        Me.checkBox_BP1.Size = New System.Drawing.Size(31, 31)
        Me.checkBox_BP1.TabIndex = 1
        Me.checkBox_BP1.Text = "BP1"
        Me.checkBox_BP1.UseVisualStyleBackColor = True
        '
        'checkBox_BP2
        '
        Me.checkBox_BP2.AutoSize = True
        Me.checkBox_BP2.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.checkBox_BP2.Location = New System.Drawing.Point(10, 25)
        Me.checkBox_BP2.Name = "checkBox_BP2"
        Me.checkBox_BP2.Size = New System.Drawing.Size(31, 31)
        Me.checkBox_BP2.TabIndex = 0
        Me.checkBox_BP2.Text = "BP2"
        Me.checkBox_BP2.UseVisualStyleBackColor = True
        '
        'label_Config
        '
        Me.label_Config.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.label_Config.AutoSize = True
        Me.label_Config.BackColor = System.Drawing.SystemColors.Control
        Me.label_Config.Location = New System.Drawing.Point(5, 23)
        Me.label_Config.Name = "label_Config"
        Me.label_Config.Size = New System.Drawing.Size(139, 19)
        Me.label_Config.TabIndex = 5
        Me.label_Config.Text = "Config"
        '
        'button_SectorErase
        '
        Me.button_SectorErase.Location = New System.Drawing.Point(7, 19)
        Me.button_SectorErase.Name = "button_SectorErase"
        Me.button_SectorErase.Size = New System.Drawing.Size(83, 23)
        Me.button_SectorErase.TabIndex = 1
        Me.button_SectorErase.Text = "Sector Erase"
        Me.button_SectorErase.UseVisualStyleBackColor = True
        '
        'checkBox_HexTranscript
        '
        Me.checkBox_HexTranscript.AutoSize = True
        Me.checkBox_HexTranscript.Checked = True
        Me.checkBox_HexTranscript.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkBox_HexTranscript.Location = New System.Drawing.Point(96, 87)
        Me.checkBox_HexTranscript.Name = "checkBox_HexTranscript"
        Me.checkBox_HexTranscript.Size = New System.Drawing.Size(45, 17)
        Me.checkBox_HexTranscript.TabIndex = 4
        Me.checkBox_HexTranscript.Text = "Hex"
        Me.checkBox_HexTranscript.UseVisualStyleBackColor = True
        '
        'button_PageWrite
        '
        Me.button_PageWrite.Location = New System.Drawing.Point(239, 51)
        Me.button_PageWrite.Name = "button_PageWrite"
        Me.button_PageWrite.Size = New System.Drawing.Size(75, 23)
        Me.button_PageWrite.TabIndex = 11
        Me.button_PageWrite.Text = "Page Write"
        Me.button_PageWrite.UseVisualStyleBackColor = True
        '
        'groupBox_Erase
        '
        Me.groupBox_Erase.Controls.Add(Me.checkBox_HexTranscript)
        Me.groupBox_Erase.Controls.Add(Me.button_ScreenErase)
        Me.groupBox_Erase.Controls.Add(Me.textBox_SectorNo)
        Me.groupBox_Erase.Controls.Add(Me.button_BulkErase)
        Me.groupBox_Erase.Controls.Add(Me.button_SectorErase)
        Me.groupBox_Erase.Location = New System.Drawing.Point(440, 276)
        Me.groupBox_Erase.Name = "groupBox_Erase"
        Me.groupBox_Erase.Size = New System.Drawing.Size(197, 116)
        Me.groupBox_Erase.TabIndex = 24
        Me.groupBox_Erase.TabStop = False
        Me.groupBox_Erase.Text = "Erase"
        '
        'button_Verify
        '
        Me.button_Verify.Location = New System.Drawing.Point(320, 51)
        Me.button_Verify.Name = "button_Verify"
        Me.button_Verify.Size = New System.Drawing.Size(75, 23)
        Me.button_Verify.TabIndex = 12
        Me.button_Verify.Text = "Verify"
        Me.button_Verify.UseVisualStyleBackColor = True
        '
        'button_Read
        '
        Me.button_Read.Location = New System.Drawing.Point(320, 19)
        Me.button_Read.Name = "button_Read"
        Me.button_Read.Size = New System.Drawing.Size(75, 23)
        Me.button_Read.TabIndex = 10
        Me.button_Read.Text = "Read"
        Me.button_Read.UseVisualStyleBackColor = True
        '
        'button_Write
        '
        Me.button_Write.Location = New System.Drawing.Point(239, 19)
        Me.button_Write.Name = "button_Write"
        Me.button_Write.Size = New System.Drawing.Size(75, 23)
        Me.button_Write.TabIndex = 9
        Me.button_Write.Text = "Write"
        Me.button_Write.UseVisualStyleBackColor = True
        '
        'checkBox_HexExtendedData
        '
        Me.checkBox_HexExtendedData.AutoSize = True
        Me.checkBox_HexExtendedData.Location = New System.Drawing.Point(142, 435)
        Me.checkBox_HexExtendedData.Name = "checkBox_HexExtendedData"
        Me.checkBox_HexExtendedData.Size = New System.Drawing.Size(45, 17)
        Me.checkBox_HexExtendedData.TabIndex = 26
        Me.checkBox_HexExtendedData.Text = "Hex"
        Me.checkBox_HexExtendedData.UseVisualStyleBackColor = True
        '
        'textBox_ExtendedData
        '
        Me.textBox_ExtendedData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.textBox_ExtendedData.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBox_ExtendedData.Location = New System.Drawing.Point(7, 485)
        Me.textBox_ExtendedData.MaxLength = 2147483647
        Me.textBox_ExtendedData.Multiline = True
        Me.textBox_ExtendedData.Name = "textBox_ExtendedData"
        Me.textBox_ExtendedData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.textBox_ExtendedData.Size = New System.Drawing.Size(630, 86)
        Me.textBox_ExtendedData.TabIndex = 28
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(22, 465)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(78, 13)
        Me.label1.TabIndex = 27
        Me.label1.Text = "Extended Data"
        '
        'timer
        '
        Me.timer.Interval = 500
        '
        'button_WriteExtended
        '
        Me.button_WriteExtended.Location = New System.Drawing.Point(14, 431)
        Me.button_WriteExtended.Name = "button_WriteExtended"
        Me.button_WriteExtended.Size = New System.Drawing.Size(122, 23)
        Me.button_WriteExtended.TabIndex = 25
        Me.button_WriteExtended.Text = "Write Extended Data"
        Me.button_WriteExtended.UseVisualStyleBackColor = True
        '
        'openFileDialog_FileWrite
        '
        Me.openFileDialog_FileWrite.AddExtension = False
        Me.openFileDialog_FileWrite.Filter = "All files|*.*|Binary files|*.bin"
        Me.openFileDialog_FileWrite.SupportMultiDottedExtensions = True
        '
        'button_FileWrite
        '
        Me.button_FileWrite.Location = New System.Drawing.Point(239, 83)
        Me.button_FileWrite.Name = "button_FileWrite"
        Me.button_FileWrite.Size = New System.Drawing.Size(75, 23)
        Me.button_FileWrite.TabIndex = 13
        Me.button_FileWrite.Text = "File Write"
        Me.button_FileWrite.UseVisualStyleBackColor = True
        '
        'label_AssyName
        '
        Me.label_AssyName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.label_AssyName.AutoSize = True
        Me.label_AssyName.Location = New System.Drawing.Point(5, 2)
        Me.label_AssyName.Name = "label_AssyName"
        Me.label_AssyName.Size = New System.Drawing.Size(139, 19)
        Me.label_AssyName.TabIndex = 0
        Me.label_AssyName.Text = "Assy_Name"
        '
        'label_AssyVersion
        '
        Me.label_AssyVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.label_AssyVersion.AutoSize = True
        Me.label_AssyVersion.Location = New System.Drawing.Point(152, 2)
        Me.label_AssyVersion.Name = "label_AssyVersion"
        Me.label_AssyVersion.Size = New System.Drawing.Size(139, 19)
        Me.label_AssyVersion.TabIndex = 1
        Me.label_AssyVersion.Text = "Assy_Version"
        '
        'label_Copyright
        '
        Me.label_Copyright.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.label_Copyright.AutoSize = True
        Me.label_Copyright.Location = New System.Drawing.Point(299, 2)
        Me.label_Copyright.Name = "label_Copyright"
        Me.label_Copyright.Size = New System.Drawing.Size(139, 19)
        Me.label_Copyright.TabIndex = 2
        Me.label_Copyright.Text = "Copyright"
        '
        'label_DLLVersion
        '
        Me.label_DLLVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.label_DLLVersion.AutoSize = True
        Me.label_DLLVersion.Location = New System.Drawing.Point(446, 2)
        Me.label_DLLVersion.Name = "label_DLLVersion"
        Me.label_DLLVersion.Size = New System.Drawing.Size(139, 19)
        Me.label_DLLVersion.TabIndex = 3
        Me.label_DLLVersion.Text = "DLL Version"
        '
        'textBox_FwVersion
        '
        Me.textBox_FwVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.textBox_FwVersion.BackColor = System.Drawing.SystemColors.Control
        Me.textBox_FwVersion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBox_FwVersion.Location = New System.Drawing.Point(593, 5)
        Me.textBox_FwVersion.Name = "textBox_FwVersion"
        Me.textBox_FwVersion.ReadOnly = True
        Me.textBox_FwVersion.Size = New System.Drawing.Size(143, 13)
        Me.textBox_FwVersion.TabIndex = 4
        Me.textBox_FwVersion.TabStop = False
        Me.textBox_FwVersion.Text = "Fw Version"
        '
        'label_Key
        '
        Me.label_Key.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.label_Key.AutoSize = True
        Me.label_Key.Location = New System.Drawing.Point(152, 23)
        Me.label_Key.Name = "label_Key"
        Me.label_Key.Size = New System.Drawing.Size(139, 19)
        Me.label_Key.TabIndex = 6
        Me.label_Key.Text = "Key"
        '
        'label_BlockProt
        '
        Me.label_BlockProt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.label_BlockProt.AutoSize = True
        Me.label_BlockProt.Location = New System.Drawing.Point(299, 23)
        Me.label_BlockProt.Name = "label_BlockProt"
        Me.label_BlockProt.Size = New System.Drawing.Size(139, 19)
        Me.label_BlockProt.TabIndex = 7
        Me.label_BlockProt.Text = "Block Prot:"
        '
        'label_ElecSig
        '
        Me.label_ElecSig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.label_ElecSig.AutoSize = True
        Me.label_ElecSig.Location = New System.Drawing.Point(446, 23)
        Me.label_ElecSig.Name = "label_ElecSig"
        Me.label_ElecSig.Size = New System.Drawing.Size(139, 19)
        Me.label_ElecSig.TabIndex = 8
        Me.label_ElecSig.Text = "Elec Sig:"
        '
        'label_SerialNo
        '
        Me.label_SerialNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.label_SerialNo.AutoSize = True
        Me.label_SerialNo.Location = New System.Drawing.Point(593, 23)
        Me.label_SerialNo.Name = "label_SerialNo"
        Me.label_SerialNo.Size = New System.Drawing.Size(143, 19)
        Me.label_SerialNo.TabIndex = 9
        Me.label_SerialNo.Text = "Serial No:"
        '
        'groupBox_Data
        '
        Me.groupBox_Data.Controls.Add(Me.button_FileWrite)
        Me.groupBox_Data.Controls.Add(Me.button_PageWrite)
        Me.groupBox_Data.Controls.Add(Me.button_Verify)
        Me.groupBox_Data.Controls.Add(Me.button_Read)
        Me.groupBox_Data.Controls.Add(Me.button_Write)
        Me.groupBox_Data.Controls.Add(Me.checkBox_HexDataPattern)
        Me.groupBox_Data.Controls.Add(Me.checkBox_HexByteCount)
        Me.groupBox_Data.Controls.Add(Me.checkBox_HexStartAddress)
        Me.groupBox_Data.Controls.Add(Me.textBox_StartAddress)
        Me.groupBox_Data.Controls.Add(Me.textBox_DataPattern)
        Me.groupBox_Data.Controls.Add(Me.textBox_ByteCount)
        Me.groupBox_Data.Controls.Add(Me.label_DataPattern)
        Me.groupBox_Data.Controls.Add(Me.label_ByteCount)
        Me.groupBox_Data.Controls.Add(Me.label_StartAddress)
        Me.groupBox_Data.Location = New System.Drawing.Point(15, 276)
        Me.groupBox_Data.Name = "groupBox_Data"
        Me.groupBox_Data.Size = New System.Drawing.Size(411, 116)
        Me.groupBox_Data.TabIndex = 23
        Me.groupBox_Data.TabStop = False
        Me.groupBox_Data.Text = "Data"
        '
        'checkBox_HexDataPattern
        '
        Me.checkBox_HexDataPattern.AutoSize = True
        Me.checkBox_HexDataPattern.Location = New System.Drawing.Point(188, 86)
        Me.checkBox_HexDataPattern.Name = "checkBox_HexDataPattern"
        Me.checkBox_HexDataPattern.Size = New System.Drawing.Size(45, 17)
        Me.checkBox_HexDataPattern.TabIndex = 8
        Me.checkBox_HexDataPattern.Text = "Hex"
        Me.checkBox_HexDataPattern.UseVisualStyleBackColor = True
        '
        'checkBox_HexByteCount
        '
        Me.checkBox_HexByteCount.AutoSize = True
        Me.checkBox_HexByteCount.Location = New System.Drawing.Point(188, 54)
        Me.checkBox_HexByteCount.Name = "checkBox_HexByteCount"
        Me.checkBox_HexByteCount.Size = New System.Drawing.Size(45, 17)
        Me.checkBox_HexByteCount.TabIndex = 5
        Me.checkBox_HexByteCount.Text = "Hex"
        Me.checkBox_HexByteCount.UseVisualStyleBackColor = True
        '
        'checkBox_HexStartAddress
        '
        Me.checkBox_HexStartAddress.AutoSize = True
        Me.checkBox_HexStartAddress.Location = New System.Drawing.Point(188, 22)
        Me.checkBox_HexStartAddress.Name = "checkBox_HexStartAddress"
        Me.checkBox_HexStartAddress.Size = New System.Drawing.Size(45, 17)
        Me.checkBox_HexStartAddress.TabIndex = 2
        Me.checkBox_HexStartAddress.Text = "Hex"
        Me.checkBox_HexStartAddress.UseVisualStyleBackColor = True
        '
        'textBox_StartAddress
        '
        Me.textBox_StartAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.textBox_StartAddress.Location = New System.Drawing.Point(98, 20)
        Me.textBox_StartAddress.Name = "textBox_StartAddress"
        Me.textBox_StartAddress.Size = New System.Drawing.Size(84, 20)
        Me.textBox_StartAddress.TabIndex = 1
        '
        'textBox_DataPattern
        '
        Me.textBox_DataPattern.Location = New System.Drawing.Point(98, 84)
        Me.textBox_DataPattern.Name = "textBox_DataPattern"
        Me.textBox_DataPattern.Size = New System.Drawing.Size(84, 20)
        Me.textBox_DataPattern.TabIndex = 7
        '
        'textBox_ByteCount
        '
        Me.textBox_ByteCount.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.textBox_ByteCount.Location = New System.Drawing.Point(98, 52)
        Me.textBox_ByteCount.Name = "textBox_ByteCount"
        Me.textBox_ByteCount.Size = New System.Drawing.Size(84, 20)
        Me.textBox_ByteCount.TabIndex = 4
        '
        'label_DataPattern
        '
        Me.label_DataPattern.AutoSize = True
        Me.label_DataPattern.Location = New System.Drawing.Point(7, 84)
        Me.label_DataPattern.Name = "label_DataPattern"
        Me.label_DataPattern.Size = New System.Drawing.Size(67, 13)
        Me.label_DataPattern.TabIndex = 6
        Me.label_DataPattern.Text = "Data Pattern"
        '
        'label_ByteCount
        '
        Me.label_ByteCount.AutoSize = True
        Me.label_ByteCount.Location = New System.Drawing.Point(7, 52)
        Me.label_ByteCount.Name = "label_ByteCount"
        Me.label_ByteCount.Size = New System.Drawing.Size(85, 13)
        Me.label_ByteCount.TabIndex = 3
        Me.label_ByteCount.Text = "Number of Bytes"
        '
        'label_StartAddress
        '
        Me.label_StartAddress.AutoSize = True
        Me.label_StartAddress.Location = New System.Drawing.Point(7, 20)
        Me.label_StartAddress.Name = "label_StartAddress"
        Me.label_StartAddress.Size = New System.Drawing.Size(70, 13)
        Me.label_StartAddress.TabIndex = 0
        Me.label_StartAddress.Text = "Start Address"
        '
        'label_SizeBytes
        '
        Me.label_SizeBytes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.label_SizeBytes.AutoSize = True
        Me.label_SizeBytes.Location = New System.Drawing.Point(593, 44)
        Me.label_SizeBytes.Name = "label_SizeBytes"
        Me.label_SizeBytes.Size = New System.Drawing.Size(143, 21)
        Me.label_SizeBytes.TabIndex = 14
        Me.label_SizeBytes.Text = "0 bytes"
        '
        'label_Family
        '
        Me.label_Family.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.label_Family.AutoSize = True
        Me.label_Family.Location = New System.Drawing.Point(5, 44)
        Me.label_Family.Name = "label_Family"
        Me.label_Family.Size = New System.Drawing.Size(139, 21)
        Me.label_Family.TabIndex = 10
        Me.label_Family.Text = "Family"
        '
        'label_Memory
        '
        Me.label_Memory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.label_Memory.AutoSize = True
        Me.label_Memory.Location = New System.Drawing.Point(152, 44)
        Me.label_Memory.Name = "label_Memory"
        Me.label_Memory.Size = New System.Drawing.Size(139, 21)
        Me.label_Memory.TabIndex = 11
        Me.label_Memory.Text = "Memory"
        '
        'label_Voltage
        '
        Me.label_Voltage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.label_Voltage.AutoSize = True
        Me.label_Voltage.Location = New System.Drawing.Point(299, 44)
        Me.label_Voltage.Name = "label_Voltage"
        Me.label_Voltage.Size = New System.Drawing.Size(139, 21)
        Me.label_Voltage.TabIndex = 12
        Me.label_Voltage.Text = "Voltage"
        '
        'statusTable
        '
        Me.statusTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.statusTable.BackColor = System.Drawing.SystemColors.Control
        Me.statusTable.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.statusTable.ColumnCount = 5
        Me.statusTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.statusTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.statusTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.statusTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.statusTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.statusTable.Controls.Add(Me.label_AssyName, 0, 0)
        Me.statusTable.Controls.Add(Me.label_AssyVersion, 1, 0)
        Me.statusTable.Controls.Add(Me.label_Copyright, 2, 0)
        Me.statusTable.Controls.Add(Me.label_DLLVersion, 3, 0)
        Me.statusTable.Controls.Add(Me.textBox_FwVersion, 4, 0)
        Me.statusTable.Controls.Add(Me.label_Config, 0, 1)
        Me.statusTable.Controls.Add(Me.label_Key, 1, 1)
        Me.statusTable.Controls.Add(Me.label_BlockProt, 2, 1)
        Me.statusTable.Controls.Add(Me.label_ElecSig, 3, 1)
        Me.statusTable.Controls.Add(Me.label_SerialNo, 4, 1)
        Me.statusTable.Controls.Add(Me.label_SizeBytes, 4, 2)
        Me.statusTable.Controls.Add(Me.label_Family, 0, 2)
        Me.statusTable.Controls.Add(Me.label_Memory, 1, 2)
        Me.statusTable.Controls.Add(Me.label_Voltage, 2, 2)
        Me.statusTable.Controls.Add(Me.label_PageSize, 3, 2)
        Me.statusTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.statusTable.Location = New System.Drawing.Point(-1, 606)
        Me.statusTable.Name = "statusTable"
        Me.statusTable.RowCount = 3
        Me.statusTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.statusTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.statusTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.statusTable.Size = New System.Drawing.Size(741, 67)
        Me.statusTable.TabIndex = 32
        '
        'label_PageSize
        '
        Me.label_PageSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.label_PageSize.AutoSize = True
        Me.label_PageSize.Location = New System.Drawing.Point(446, 44)
        Me.label_PageSize.Name = "label_PageSize"
        Me.label_PageSize.Size = New System.Drawing.Size(139, 21)
        Me.label_PageSize.TabIndex = 13
        Me.label_PageSize.Text = "Page Size"
        '
        'button_Reset
        '
        Me.button_Reset.Location = New System.Drawing.Point(7, 48)
        Me.button_Reset.Name = "button_Reset"
        Me.button_Reset.Size = New System.Drawing.Size(75, 23)
        Me.button_Reset.TabIndex = 3
        Me.button_Reset.Text = "Reset"
        Me.button_Reset.UseVisualStyleBackColor = True
        '
        'groupBox_KeyLink3
        '
        Me.groupBox_KeyLink3.Controls.Add(Me.pictureBox_Device)
        Me.groupBox_KeyLink3.Controls.Add(Me.button_Configure)
        Me.groupBox_KeyLink3.Controls.Add(Me.button_Reset)
        Me.groupBox_KeyLink3.Location = New System.Drawing.Point(440, 398)
        Me.groupBox_KeyLink3.Name = "groupBox_KeyLink3"
        Me.groupBox_KeyLink3.Size = New System.Drawing.Size(197, 79)
        Me.groupBox_KeyLink3.TabIndex = 30
        Me.groupBox_KeyLink3.TabStop = False
        Me.groupBox_KeyLink3.Text = "KeyLink III"
        '
        'pictureBox_Device
        '
        Me.pictureBox_Device.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pictureBox_Device.Image = Global.KeyLinkIIIVBApp.My.Resources.Resources.devNoReader
        Me.pictureBox_Device.InitialImage = Nothing
        Me.pictureBox_Device.Location = New System.Drawing.Point(90, 19)
        Me.pictureBox_Device.Name = "pictureBox_Device"
        Me.pictureBox_Device.Size = New System.Drawing.Size(96, 48)
        Me.pictureBox_Device.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pictureBox_Device.TabIndex = 4
        Me.pictureBox_Device.TabStop = False
        '
        'button_Configure
        '
        Me.button_Configure.Location = New System.Drawing.Point(7, 19)
        Me.button_Configure.Name = "button_Configure"
        Me.button_Configure.Size = New System.Drawing.Size(75, 23)
        Me.button_Configure.TabIndex = 2
        Me.button_Configure.Text = "Set Config"
        Me.button_Configure.UseVisualStyleBackColor = True
        '
        'transcript
        '
        Me.transcript.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.transcript.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.transcript.Location = New System.Drawing.Point(7, 1)
        Me.transcript.Name = "transcript"
        Me.transcript.ReadOnly = True
        Me.transcript.Size = New System.Drawing.Size(728, 268)
        Me.transcript.TabIndex = 22
        Me.transcript.TabStop = False
        Me.transcript.Text = ""
        '
        'progressBar
        '
        Me.progressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.progressBar.Location = New System.Drawing.Point(7, 577)
        Me.progressBar.Name = "progressBar"
        Me.progressBar.Size = New System.Drawing.Size(630, 23)
        Me.progressBar.TabIndex = 31
        Me.progressBar.Visible = False
        '
        'pictureBox_Sidebar
        '
        Me.pictureBox_Sidebar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pictureBox_Sidebar.BackgroundImage = Global.KeyLinkIIIVBApp.My.Resources.Resources.Sidebar
        Me.pictureBox_Sidebar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pictureBox_Sidebar.ImageLocation = ""
        Me.pictureBox_Sidebar.Location = New System.Drawing.Point(643, 275)
        Me.pictureBox_Sidebar.Name = "pictureBox_Sidebar"
        Me.pictureBox_Sidebar.Size = New System.Drawing.Size(92, 325)
        Me.pictureBox_Sidebar.TabIndex = 33
        Me.pictureBox_Sidebar.TabStop = False
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(738, 675)
        Me.Controls.Add(Me.groupBox_BlockProtect)
        Me.Controls.Add(Me.groupBox_Erase)
        Me.Controls.Add(Me.checkBox_HexExtendedData)
        Me.Controls.Add(Me.textBox_ExtendedData)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.button_WriteExtended)
        Me.Controls.Add(Me.groupBox_Data)
        Me.Controls.Add(Me.statusTable)
        Me.Controls.Add(Me.groupBox_KeyLink3)
        Me.Controls.Add(Me.transcript)
        Me.Controls.Add(Me.progressBar)
        Me.Controls.Add(Me.pictureBox_Sidebar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(650, 708)
        Me.Name = "MainForm"
        Me.Text = "Series III Programmer Sample VB App"
        Me.groupBox_BlockProtect.ResumeLayout(False)
        Me.groupBox_BlockProtect.PerformLayout()
        Me.groupBox_Erase.ResumeLayout(False)
        Me.groupBox_Erase.PerformLayout()
        Me.groupBox_Data.ResumeLayout(False)
        Me.groupBox_Data.PerformLayout()
        Me.statusTable.ResumeLayout(False)
        Me.statusTable.PerformLayout()
        Me.groupBox_KeyLink3.ResumeLayout(False)
        Me.groupBox_KeyLink3.PerformLayout()
        CType(Me.pictureBox_Device, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureBox_Sidebar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents button_ScreenErase As System.Windows.Forms.Button
    Private WithEvents textBox_SectorNo As System.Windows.Forms.TextBox
    Private WithEvents button_BulkErase As System.Windows.Forms.Button
    Private WithEvents groupBox_BlockProtect As System.Windows.Forms.GroupBox
    Private WithEvents button_WriteBP As System.Windows.Forms.Button
    Private WithEvents button_ReadBP As System.Windows.Forms.Button
    Private WithEvents checkBox_BP0 As System.Windows.Forms.CheckBox
    Private WithEvents checkBox_BP1 As System.Windows.Forms.CheckBox
    Private WithEvents checkBox_BP2 As System.Windows.Forms.CheckBox
    Private WithEvents label_Config As System.Windows.Forms.Label
    Private WithEvents button_SectorErase As System.Windows.Forms.Button
    Private WithEvents checkBox_HexTranscript As System.Windows.Forms.CheckBox
    Private WithEvents button_PageWrite As System.Windows.Forms.Button
    Private WithEvents groupBox_Erase As System.Windows.Forms.GroupBox
    Private WithEvents button_Verify As System.Windows.Forms.Button
    Private WithEvents button_Read As System.Windows.Forms.Button
    Private WithEvents button_Write As System.Windows.Forms.Button
    Private WithEvents checkBox_HexExtendedData As System.Windows.Forms.CheckBox
    Private WithEvents textBox_ExtendedData As System.Windows.Forms.TextBox
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents timer As System.Windows.Forms.Timer
    Private WithEvents button_WriteExtended As System.Windows.Forms.Button
    Private WithEvents openFileDialog_FileWrite As System.Windows.Forms.OpenFileDialog
    Private WithEvents button_FileWrite As System.Windows.Forms.Button
    Private WithEvents label_AssyName As System.Windows.Forms.Label
    Private WithEvents label_AssyVersion As System.Windows.Forms.Label
    Private WithEvents label_Copyright As System.Windows.Forms.Label
    Private WithEvents label_DLLVersion As System.Windows.Forms.Label
    Private WithEvents textBox_FwVersion As System.Windows.Forms.TextBox
    Private WithEvents label_Key As System.Windows.Forms.Label
    Private WithEvents label_BlockProt As System.Windows.Forms.Label
    Private WithEvents label_ElecSig As System.Windows.Forms.Label
    Private WithEvents label_SerialNo As System.Windows.Forms.Label
    Private WithEvents groupBox_Data As System.Windows.Forms.GroupBox
    Private WithEvents checkBox_HexDataPattern As System.Windows.Forms.CheckBox
    Private WithEvents checkBox_HexByteCount As System.Windows.Forms.CheckBox
    Private WithEvents checkBox_HexStartAddress As System.Windows.Forms.CheckBox
    Private WithEvents textBox_StartAddress As System.Windows.Forms.TextBox
    Private WithEvents textBox_DataPattern As System.Windows.Forms.TextBox
    Private WithEvents textBox_ByteCount As System.Windows.Forms.TextBox
    Private WithEvents label_DataPattern As System.Windows.Forms.Label
    Private WithEvents label_ByteCount As System.Windows.Forms.Label
    Private WithEvents label_StartAddress As System.Windows.Forms.Label
    Private WithEvents label_SizeBytes As System.Windows.Forms.Label
    Private WithEvents label_Family As System.Windows.Forms.Label
    Private WithEvents label_Memory As System.Windows.Forms.Label
    Private WithEvents label_Voltage As System.Windows.Forms.Label
    Private WithEvents statusTable As System.Windows.Forms.TableLayoutPanel
    Private WithEvents label_PageSize As System.Windows.Forms.Label
    Private WithEvents button_Reset As System.Windows.Forms.Button
    Private WithEvents groupBox_KeyLink3 As System.Windows.Forms.GroupBox
    Private WithEvents pictureBox_Device As System.Windows.Forms.PictureBox
    Private WithEvents button_Configure As System.Windows.Forms.Button
    Private WithEvents transcript As System.Windows.Forms.RichTextBox
    Private WithEvents progressBar As System.Windows.Forms.ProgressBar
    Private WithEvents pictureBox_Sidebar As System.Windows.Forms.PictureBox

End Class
