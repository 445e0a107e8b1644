''' <summary>
''' Product holds a name and code (both start empty), a released flag that starts True, and an
''' auto-implemented family reference. Reader keeps the Product passed to setVars and reads its
''' family's sShape to choose a device shape.
''' </summary>
Public Class Product

    Private m_sName As String = ""
    Private m_sCode As String = ""
    Private m_bReleased As Boolean = True

    Public Property sName() As String
        Set(ByVal Value As String)
            m_sName = Value
        End Set
        Get
            sName = m_sName
        End Get
    End Property

    Public Property sCode() As String
        Set(ByVal Value As String)
            m_sCode = Value
        End Set
        Get
            sCode = m_sCode
        End Get
    End Property

    Public Property bReleased() As Boolean
        Set(ByVal Value As Boolean)
            m_bReleased = Value
        End Set
        Get
            Return m_bReleased
        End Get
    End Property

    Public Property family() As Family

    Public Sub New()
    End Sub

End Class
