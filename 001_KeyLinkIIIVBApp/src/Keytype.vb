Public Class Keytype
    Private m_sName As String = ""
    Public Property sName() As String
        Get
            Return m_sName
        End Get
        Set(ByVal Value As String)
            m_sName = Value
        End Set
    End Property

    Private m_families As New System.Collections.Generic.List(Of Family)
    Public ReadOnly Property families() As Generic.List(Of Family)
        Get
            Return m_families
        End Get
    End Property
    ''' <summary>
    ''' The back-link is set first, so the family always points at the type whose list holds it.
    ''' Duplicates are not rejected.
    ''' </summary>
    Public Sub addFamily(ByVal family As Family)
        family.keytype = Me
        m_families.Add(family)
    End Sub

    ''' <summary>
    ''' A type named "T" with families "A" and "B" gives "T (A, B)". The prefix changes to ", "
    ''' after the first family. With no families the header is the name alone.
    ''' </summary>
    Public Function getHeader() As String
        Dim sRetValue As String = m_sName
        Dim sPrefix As String = " ("
        For Each family As Family In m_families
            sRetValue &= sPrefix
            sRetValue &= family.sName
            sPrefix = ", "
        Next
        If m_families.Count > 0 Then sRetValue &= ")"
        Return sRetValue
    End Function

End Class
