Public Class ConfigForm

    Private m_sConfig As String = ""
    Private m_product As Product
    Private m_keycodes As List(Of Keytype)

    Public Property sConfig As String
        Get
            Return m_sConfig
        End Get
        Set(value As String)
            m_sConfig = value
            textBox_Code.Text = m_sConfig
        End Set
    End Property

    Public ReadOnly Property product As Product
        Get
            Return m_product
        End Get
    End Property

    Public Sub New(ByVal sConfig As String, ByVal keycodes As List(Of Keytype))
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_sConfig = sConfig
        m_keycodes = keycodes
    End Sub

    Private Sub ConfigForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        textBox_Code.Text = m_sConfig
        initializeTreeData()
    End Sub

    ''' <summary>
    ''' Initialize the information we got from the programmer to show what kind of 
    ''' information we need. This procedure basically populates the treeView.
    ''' </summary>
    Private Sub initializeTreeData()
        ' Suspends redraw while nodes are added; EndUpdate below must run to repaint.
        treeView.BeginUpdate()
        For Each keyType As Keytype In m_keycodes
            ' Create root node using type header from programmer. 
            Dim rootNode As TreeNode = treeView.Nodes.Add(keyType.getHeader())
            For Each family As Family In keyType.families
                For Each product As Product In family.products

                    ' Show formatted product from programmer.
                    If product.bReleased Then
                        Dim displayString As String = family.sName + " " + product.sName
                        ' Pads to 32 characters so codes line up in the fixed-width Courier New
                        ' font; longer names push the code right. "AB CD" gains 27 spaces.
                        displayString = displayString.PadRight(32)
                        displayString = displayString + "(" + product.sCode + ")"

                        ' Save entire class in Tag so it's accessible when item is selected.
                        Dim productNode As TreeNode = rootNode.Nodes.Add(displayString)
                        productNode.Tag = product
                    End If
                Next
            Next
        Next
        treeView.EndUpdate()
    End Sub

    Private Sub treeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeView.AfterSelect
        Dim theNode As TreeNode = e.Node
        ' Key type root nodes carry no Tag, so selecting one leaves the labels, code and product
        ' unchanged.
        If IsNothing(theNode.Tag) = False Then
            m_product = CType(theNode.Tag, Product)
            Dim family As Family = m_product.family
            Dim keyType As Keytype = family.keytype
            label_Type.Text = keyType.sName
            label_Product.Text = family.sName + " " + m_product.sName
            label_Shape.Text = family.sShape
            label_Voltage.Text = family.sVoltage
            textBox_Code.Text = m_product.sCode
            m_sConfig = m_product.sCode
        End If
    End Sub

    Private Sub button_OK_Click(sender As Object, e As EventArgs) Handles button_OK.Click
        ' OK keeps whatever the text box holds, so a typed code overrides the tree selection while
        ' product still holds the last selected node.
        m_sConfig = textBox_Code.Text
    End Sub

End Class
