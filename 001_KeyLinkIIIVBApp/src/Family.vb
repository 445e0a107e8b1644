''' <summary>
''' Holds a product family's name, shape and voltage text, a link to its Keytype, and a list of its
''' products. addProduct sets the product's family to this instance before adding it, so both sides
''' stay linked. Adding the same product twice lists it twice. The list itself is exposed, so
''' products added to it directly don't get the back-link.
''' </summary>
Public Class Family
    Private m_sName As String = ""
    Public Property sName() As String
        Get
            Return m_sName
        End Get
        Set(ByVal Value As String)
            m_sName = Value
        End Set
    End Property

    Private m_sShape As String = ""
    Public Property sShape() As String
        Get
            Return m_sShape
        End Get
        Set(ByVal Value As String)
            m_sShape = Value
        End Set
    End Property

    Private m_sVoltage As String = ""
    Public Property sVoltage() As String
        Get
            Return m_sVoltage
        End Get
        Set(ByVal Value As String)
            m_sVoltage = Value
        End Set
    End Property

    Private m_Keytype As Keytype
    Public Property keytype() As Keytype
        Get
            Return m_Keytype
        End Get
        Set(ByVal Value As Keytype)
            m_Keytype = Value
        End Set
    End Property

    Private m_products As New System.Collections.Generic.List(Of Product)
    Public ReadOnly Property products() As Generic.List(Of Product)
        Get
            Return m_products
        End Get
    End Property
    Public Sub addProduct(ByVal product As Product)
        product.family = Me
        m_products.Add(product)
    End Sub

End Class
