<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ConfigForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfigForm))
        Me.button_ListKeycodes = New System.Windows.Forms.Button()
        Me.treeView = New System.Windows.Forms.TreeView()
        Me.button_Cancel = New System.Windows.Forms.Button()
        Me.button_OK = New System.Windows.Forms.Button()
        Me.textBox_Code = New System.Windows.Forms.TextBox()
        Me.label_Voltage = New System.Windows.Forms.Label()
        Me.label_Shape = New System.Windows.Forms.Label()
        Me.label_Product = New System.Windows.Forms.Label()
        Me.label_Type = New System.Windows.Forms.Label()
        Me.label6 = New System.Windows.Forms.Label()
        Me.label5 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'button_ListKeycodes
        '
        Me.button_ListKeycodes.CausesValidation = False
        Me.button_ListKeycodes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.button_ListKeycodes.Location = New System.Drawing.Point(211, 321)
        Me.button_ListKeycodes.Name = "button_ListKeycodes"
        Me.button_ListKeycodes.Size = New System.Drawing.Size(129, 23)
        Me.button_ListKeycodes.TabIndex = 29
        Me.button_ListKeycodes.Text = "List Keycodes"
        Me.button_ListKeycodes.UseVisualStyleBackColor = True
        '
        'treeView
        '
        Me.treeView.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treeView.Location = New System.Drawing.Point(12, 47)
        Me.treeView.Name = "treeView"
        Me.treeView.Size = New System.Drawing.Size(378, 146)
        Me.treeView.TabIndex = 16
        '
        'button_Cancel
        '
        Me.button_Cancel.CausesValidation = False
        Me.button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button_Cancel.Location = New System.Drawing.Point(211, 360)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.button_Cancel.TabIndex = 28
        Me.button_Cancel.Text = "Cancel"
        Me.button_Cancel.UseVisualStyleBackColor = True
        '
        'button_OK
        '
        Me.button_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.button_OK.Location = New System.Drawing.Point(114, 360)
        Me.button_OK.Name = "button_OK"
        Me.button_OK.Size = New System.Drawing.Size(75, 23)
        Me.button_OK.TabIndex = 27
        Me.button_OK.Text = "OK"
        Me.button_OK.UseVisualStyleBackColor = True
        '
        'textBox_Code
        '
        Me.textBox_Code.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.textBox_Code.Location = New System.Drawing.Point(114, 321)
        Me.textBox_Code.Name = "textBox_Code"
        Me.textBox_Code.Size = New System.Drawing.Size(75, 20)
        Me.textBox_Code.TabIndex = 26
        '
        'label_Voltage
        '
        Me.label_Voltage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.label_Voltage.Location = New System.Drawing.Point(114, 290)
        Me.label_Voltage.Name = "label_Voltage"
        Me.label_Voltage.Size = New System.Drawing.Size(226, 19)
        Me.label_Voltage.TabIndex = 24
        Me.label_Voltage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label_Shape
        '
        Me.label_Shape.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.label_Shape.Location = New System.Drawing.Point(114, 262)
        Me.label_Shape.Name = "label_Shape"
        Me.label_Shape.Size = New System.Drawing.Size(226, 19)
        Me.label_Shape.TabIndex = 22
        Me.label_Shape.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label_Product
        '
        Me.label_Product.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.label_Product.Location = New System.Drawing.Point(114, 234)
        Me.label_Product.Name = "label_Product"
        Me.label_Product.Size = New System.Drawing.Size(226, 19)
        Me.label_Product.TabIndex = 20
        Me.label_Product.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label_Type
        '
        Me.label_Type.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.label_Type.Location = New System.Drawing.Point(114, 206)
        Me.label_Type.Name = "label_Type"
        Me.label_Type.Size = New System.Drawing.Size(226, 19)
        Me.label_Type.TabIndex = 18
        Me.label_Type.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(73, 321)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(35, 13)
        Me.label6.TabIndex = 25
        Me.label6.Text = "Code:"
        Me.label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(62, 293)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(46, 13)
        Me.label5.TabIndex = 23
        Me.label5.Text = "Voltage:"
        Me.label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(67, 265)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(41, 13)
        Me.label4.TabIndex = 21
        Me.label4.Text = "Shape:"
        Me.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(61, 237)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(47, 13)
        Me.label3.TabIndex = 19
        Me.label3.Text = "Product:"
        Me.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(74, 209)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(34, 13)
        Me.label2.TabIndex = 17
        Me.label2.Text = "Type:"
        Me.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label1
        '
        Me.label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.label1.Location = New System.Drawing.Point(11, 10)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(379, 33)
        Me.label1.TabIndex = 15
        Me.label1.Text = "Make a selection from the list below or type the 5 character code from the keyco" &
            "des list if your part is not in the list."
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 392)
        Me.Controls.Add(Me.button_ListKeycodes)
        Me.Controls.Add(Me.treeView)
        Me.Controls.Add(Me.button_Cancel)
        Me.Controls.Add(Me.button_OK)
        Me.Controls.Add(Me.textBox_Code)
        Me.Controls.Add(Me.label_Voltage)
        Me.Controls.Add(Me.label_Shape)
        Me.Controls.Add(Me.label_Product)
        Me.Controls.Add(Me.label_Type)
        Me.Controls.Add(Me.label6)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ConfigForm"
        Me.Text = "Configure Programmer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents button_ListKeycodes As Button
    Private WithEvents treeView As TreeView
    Private WithEvents button_Cancel As Button
    Private WithEvents button_OK As Button
    Private WithEvents textBox_Code As TextBox
    Private WithEvents label_Voltage As Label
    Private WithEvents label_Shape As Label
    Private WithEvents label_Product As Label
    Private WithEvents label_Type As Label
    Private WithEvents label6 As Label
    Private WithEvents label5 As Label
    Private WithEvents label4 As Label
    Private WithEvents label3 As Label
    Private WithEvents label2 As Label
    Private WithEvents label1 As Label
End Class
