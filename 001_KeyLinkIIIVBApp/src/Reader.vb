''' <summary>
''' Reader decodes a five-character configuration string into the properties of a memory device: bus
''' family, memory type, voltage, page size and capacity, plus sector layout and block-protect bit
''' width for flash. The shared validate checks every character first, and setVars changes state
''' only when validate passes. After an invalid string, all fields keep their previous values. The
''' block-protect value and its display string are tied to the bit count, so changing the count
''' re-formats them. A non-Nothing Product supplies the shape text that setShape maps to eShapes.
''' </summary>
Public Class Reader

    ''' <summary>
    ''' setShape only ever assigns eDevice through ePlugShape; eNoDevice is what m_eShape holds
    ''' before any shape has been set, because it is the enum's zero value.
    ''' </summary>
    Enum eShapes As Integer
        eNoDevice = 0
        eDevice
        eKeyShape
        eTokenShape
        eBarShape
        ePlugShape
    End Enum

    Public m_sConfig As String = ""

    Public m_cFamily As Char = "M"
    Public m_cMemType As Char = "E"
    Public m_cVoltage As Char = "3"
    Public m_cPageSize As Char = "A"
    Public m_cSize As Char = "A"

    Public m_sFamilyType As String = "??"
    Public m_sMemoryType As String = "??"
    Public m_sVoltage As String = "??"
    Public m_sPageSize As String = "??"

    Public m_sBytes As String = "??"

    ''' <summary>
    ''' Each digit is followed by a space once the setter has run, e.g. "1 0 1 " for three bits or
    ''' "0 1 " for two. Only this initial value lacks the trailing space.
    ''' </summary>
    Public m_sBlockProtect As String = "0 0 0"


    Public m_nPageSize As UInt32 = 0
    Public m_nVoltage As UInt32 = 0
    Public m_nSectors As UInt32 = 0
    Public m_nSectorSizeBytes As UInt32 = 0
    Public m_nSizeBytes As UInt32 = 0

    Public m_bFlash As Boolean = False
    Public m_bSPI As Boolean = False
    Public m_bUniqueId As Boolean = False

    Public m_bIsConfigured As Boolean = False

    Private m_product As Product

    Private m_sShape As String
    Private m_eShape As eShapes

    Public ReadOnly Property product() As Product
        Get
            Return m_product
        End Get
    End Property


    Public ReadOnly Property sShape() As String
        Get
            sShape = m_sShape
        End Get
    End Property

    Public ReadOnly Property eShape() As eShapes
        Get
            eShape = m_eShape
        End Get
    End Property

    ''' <summary>
    ''' Order of tests decides ties: text containing both "Plug" and "Key" becomes ePlugShape.
    ''' Contains is case-sensitive, and text with no match, including an empty string, becomes
    ''' eDevice.
    ''' </summary>
    Private Sub setShape(ByVal sShape As String)
        m_sShape = sShape
        If sShape.Contains("Plug") Then
            m_eShape = eShapes.ePlugShape
        ElseIf sShape.Contains("Bar") Then
            m_eShape = eShapes.eBarShape
        ElseIf sShape.Contains("Token") Then
            m_eShape = eShapes.eTokenShape
        ElseIf sShape.Contains("Key") Then
            m_eShape = eShapes.eKeyShape
        Else
            m_eShape = eShapes.eDevice
        End If
    End Sub

    Private p_nBpBitCount As UInt32 = 0

    Public Property m_nBpBitCount() As UInt32
        Get
            Return p_nBpBitCount
        End Get
        Set(ByVal value As UInt32)
            p_nBpBitCount = value
            ' Re-assigns the current value through the m_nBlockProtect setter so the mask and
            ' string follow the new width. Going from 3 to 2 bits drops bit 2 for good, e.g. 5
            ' becomes 1 and stays 1 if the width returns to 3.
            m_nBlockProtect = p_nBlockProtect
        End Set
    End Property

    Private p_nBlockProtect As UInt32 = 0

    Public Property m_nBlockProtect() As UInt32
        Get
            Return p_nBlockProtect
        End Get
        Set(ByVal value As UInt32)

            ' Any count other than 2, including the initial 0, is handled as three bits.
            If m_nBpBitCount = 2 Then
                p_nBlockProtect = value And 3UI
                m_sBlockProtect = ""
            Else
                p_nBlockProtect = value And 7UI
                If (p_nBlockProtect And 4UI) = 4UI Then
                    m_sBlockProtect = "1 "
                Else
                    m_sBlockProtect = "0 "
                End If
            End If
            If (p_nBlockProtect And 2UI) = 2UI Then
                m_sBlockProtect += "1 "
            Else
                m_sBlockProtect += "0 "
            End If
            If (p_nBlockProtect And 1UI) = 1UI Then
                m_sBlockProtect += "1 "
            Else
                m_sBlockProtect += "0 "
            End If
        End Set
    End Property

    ''' <summary>
    ''' m_nBpBitCount is written only for "E" memory and the flash sizes, so other memory types keep
    ''' whatever count was set earlier.
    ''' </summary>
    Public Sub setVars(ByVal sConfig As String, ByVal product As Product)
        If validate(sConfig) Then
            m_sConfig = sConfig

            ' validate has confirmed exactly five characters, so indexes 0 to 4 exist.
            m_cFamily = sConfig(0)
            m_cMemType = sConfig(1)
            m_cVoltage = sConfig(2)
            m_cPageSize = sConfig(3)
            m_cSize = sConfig(4)

            m_sFamilyType = "??"
            m_bSPI = False
            Select Case (m_cFamily)
                Case "I"
                    m_sFamilyType = "I2C"
                Case "M"
                    m_sFamilyType = "MWire"
                Case "S"
                    m_sFamilyType = "SPI"
                    m_bSPI = True
            End Select

            m_sMemoryType = "??"
            m_bFlash = False
            m_bUniqueId = False
            Select Case (m_cMemType)
                Case "E"
                    m_sMemoryType = "EEPROM"
                    m_nBpBitCount = 2
                Case "F"
                    m_sMemoryType = "Flash"
                    m_bFlash = True
                Case "O"
                    m_sMemoryType = "OTP"
                Case "R"
                    m_sMemoryType = "FRAM"
                Case "S"
                    m_sMemoryType = "EEPROM Unique ID"
                    m_bUniqueId = True
                Case "T"
                    m_sMemoryType = "EEPROM Addr 1"
                Case "P"
                Case "Q"

            End Select

            m_nVoltage = 0
            m_sVoltage = "??"
            Select Case (m_cVoltage)
                Case "3"
                    m_nVoltage = 3
                    m_sVoltage = "3 volts"
                Case "5"
                    m_nVoltage = 5
                    m_sVoltage = "5 volts"
            End Select

            m_sPageSize = "??"
            m_nPageSize = 0
            Select Case (m_cPageSize)
                Case "A"
                    m_sPageSize = "4 bytes"
                    m_nPageSize = 4
                Case "B"
                    m_sPageSize = "8 bytes"
                    m_nPageSize = 8
                Case "C"
                    m_sPageSize = "16 bytes"
                    m_nPageSize = 16
                Case "D"
                    m_sPageSize = "32 bytes"
                    m_nPageSize = 32
                Case "E"
                    m_sPageSize = "64 bytes"
                    m_nPageSize = 64
                Case "F"
                    m_sPageSize = "128 bytes"
                    m_nPageSize = 128
                Case "G"
                    m_sPageSize = "256 bytes"
                    m_nPageSize = 256
            End Select

            ' Capacity is 128 doubled once per letter after "A": "A" gives 128 bytes and "K" gives
            ' 131072.
            Dim nSizeBase As UInt32 = 128
            If m_cSize >= "A" And m_cSize <= "Z" Then
                For i = 0 To (Asc(m_cSize) - Asc("A")) - 1
                    nSizeBase *= 2UI
                Next
            Else
                nSizeBase = 0
            End If
            m_nSizeBytes = nSizeBase
            m_sBytes = m_nSizeBytes.ToString + " bytes"

            m_nSectors = 0
            m_nSectorSizeBytes = 0

            ' validate limits flash to sizes "K" through "Q", all listed below, so m_nSectors is
            ' non-zero before the division. For example, "M" gives 524288 bytes / 16 = 32768 bytes
            ' per sector.
            If (m_bFlash) Then
                Select Case (m_cSize)
                    Case "K"
                        m_nSectors = 4
                        ' Setting the bit count re-runs the block-protect setter, so
                        ' m_sBlockProtect gets two or three digits to match.
                        m_nBpBitCount = 2
                    Case "L"
                        m_nSectors = 4
                        m_nBpBitCount = 2
                    Case "M"
                        m_nSectors = 16
                        m_nBpBitCount = 3
                    Case "N"
                        m_nSectors = 16
                        m_nBpBitCount = 3
                    Case "O"
                        m_nSectors = 32
                        m_nBpBitCount = 3
                    Case "P"
                        m_nSectors = 64
                        m_nBpBitCount = 3
                    Case "Q"
                        m_nSectors = 128
                        m_nBpBitCount = 3
                End Select
                m_nSectorSizeBytes = m_nSizeBytes \ m_nSectors
            End If
            m_bIsConfigured = True

            ' The product reference is replaced even with Nothing, but the shape is only updated
            ' for a real product, so a Nothing product leaves the previous shape in place.
            m_product = product
            If Not IsNothing(product) Then
                setShape(product.family.sShape)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shared, so a string can be checked without a Reader. Every position is checked even after
    ''' one fails. Any length but 5 returns False, and a Nothing string throws on Length.
    ''' </summary>
    Public Shared Function validate(ByVal sConfig As String) As Boolean
        Dim bRet As Boolean = False
        If sConfig.Length = 5 Then

            Dim cFamily As Char
            Dim cMemType As Char
            Dim cVoltage As Char
            Dim cPageSize As Char
            Dim cSize As Char
            Dim bIsFlash As Boolean = False

            bRet = True

            cFamily = sConfig(0)
            Select Case cFamily
                Case "I"
                Case "M"
                Case "S"
                Case Else
                    bRet = False
            End Select

            cMemType = sConfig(1)
            Select Case cMemType
                Case "E"
                Case "F"
                    bIsFlash = True
                Case "O"
                Case "R"
                Case "S"
                Case "T"
                Case Else
                    bRet = False
            End Select

            cVoltage = sConfig(2)
            Select Case cVoltage
                Case "3"
                Case "5"
                Case Else
                    bRet = False
            End Select

            cPageSize = sConfig(3)
            ' "A" to "G" are exactly the seven page sizes (4 to 256 bytes) that setVars decodes.
            If (cPageSize < "A" Or cPageSize > "G") Then
                bRet = False
            End If

            cSize = sConfig(4)
            If (cSize < "A" Or cSize > "Q") Then
                bRet = False
            End If
            ' For flash, the size letter is narrowed to "K" through "Q", the seven sizes for which
            ' setVars assigns a sector count.
            If bIsFlash Then
                If (cSize < "K" Or cSize > "Q") Then
                    bRet = False
                End If
            End If
        End If

        Return bRet
    End Function

    Public Sub New()
    End Sub


End Class
