' Wraps functions of a native DLL as shared methods, with no state of its own. Each wrapper
' allocates a byte buffer, calls the native function and turns the filled bytes into a string or
' number. Native calls return a code where 0 means success. Some wrappers return that code
' directly; others hand it back through a ByRef argument and return a converted value, which
' defaults to 0, "" or zeros on failure. decodeError turns any of these codes into text, and the
' handle from openSerial is what closeSerial expects.
Namespace Dk
Public Class Serial


#Region "Convenience Fcns"

    ''' <summary>
    ''' Passes the handle straight to the native call and returns its code unchanged, so the result
    ''' can go to decodeError.
    ''' </summary>
    Public Shared Function closeSerial(ByVal nHandle As UInteger) As UInteger
        Return DkCloseSerial(nHandle)
    End Function

    ''' <summary>
    ''' Codes 0 to 24 map to fixed text and anything else falls to Case Else, so the initial "error"
    ''' is always replaced; for example, 30 gives "Unknown error code: 30".
    ''' </summary>
    Public Shared Function decodeError(ByVal nErrorCode As UInteger) As String
        Dim sRetValue As String = "error"
        Select Case nErrorCode
            Case 0 : sRetValue = "No error"
            Case 1 : sRetValue = "Error: No handle"
            Case 2 : sRetValue = "Error: Purge Failure"
            Case 3 : sRetValue = "Error: Configuration failure"
            Case 4 : sRetValue = "Error: Reset failure"
            Case 5 : sRetValue = "Error: Command read failure"
            Case 6 : sRetValue = "Error: Command write failure"
            Case 7 : sRetValue = "Error: Key not inserted"
            Case 8 : sRetValue = "Error: Close failure"
            Case 9 : sRetValue = "Error: Command response invalid"
            Case 10 : sRetValue = "Error: Command not supported"
            Case 11 : sRetValue = "Error: Getting ATR"
            Case 12 : sRetValue = "Error: Write disable failure"
            Case 13 : sRetValue = "Error: Write enable failure"
            Case 14 : sRetValue = "Error: Insufficient memory"
            Case 15 : sRetValue = "Error: Reader not supported"
            Case 16 : sRetValue = "Error: In check-sum"
            Case 17 : sRetValue = "Error: Key removed in write"
            Case 18 : sRetValue = "Error: Illegal addresses"
            Case 19 : sRetValue = "Error: In transmission"
            Case 20 : sRetValue = "Error: During page write"
            Case 21 : sRetValue = "Error: During page read"
            Case 22 : sRetValue = "Error: USB device not detected"
            Case 23 : sRetValue = "Error: Bad parameters"
            Case 24 : sRetValue = "Error: Function failure"

            Case Else : sRetValue = "Unknown error code: " & nErrorCode.ToString
        End Select
        Return sRetValue
    End Function

#End Region

#Region "Basic Fcns"

    Public Shared Function eraseKey() As UInteger
        Return Dk3EraseKey()
    End Function
    ''' <summary>
    ''' Splits the address into four bytes, most significant first; for example, &amp;H00012345
    ''' becomes 00, 01, 23, 45.
    ''' </summary>
    Public Shared Function eraseSector(ByVal nAddress As UInteger) As UInteger
        Dim aBuffer(3) As Byte
        aBuffer(0) = (nAddress And &HFF000000) >> 24
        aBuffer(1) = (nAddress And &HFF0000) >> 16
        aBuffer(2) = (nAddress And &HFF00) >> 8
        aBuffer(3) = nAddress And &HFF
        Return DkEraseSector(aBuffer)
    End Function

    Public Shared Function getDllVersion() As String
        Dim sRetValue As String = ""
        ' In VB the number in a Dim is the upper bound, so the buffer has one byte more than the
        ' constant. The whole buffer is decoded, so any bytes the DLL leaves at zero appear as NUL
        ' characters in the string. On failure the error code is dropped and "" is returned.
        Dim aBuffer(Def.DLL_VERSION_LENGTH) As Byte
        Dim nError As UInteger = Dk3GetDLLVersion(aBuffer)
        If nError = 0 Then
            sRetValue = System.Text.Encoding.ASCII.GetString(aBuffer)
        End If
        Return sRetValue
    End Function

    Public Shared Function isKeyInserted() As UInteger
        Return Dk3IsKeyInserted()
    End Function
    Public Shared Function isReaderReady() As UInteger
        Return DkIsReaderReady()
    End Function
    ''' <summary>
    ''' Passes 0 for both the port and the baud rate. Only the handle comes back by reference; it
    ''' starts at 0, and the native result goes out through nErrorCode.
    ''' </summary>
    Public Shared Function openSerial(ByRef nErrorCode As UInteger) As UInteger
        Dim nComPort As UInteger = 0
        Dim nHandle As UInteger = 0
        Dim nBaud As UInteger = 0
        nErrorCode = DkOpenSerial(nComPort, nHandle, nBaud)

        Return nHandle
    End Function

    Public Shared Function readBlockProtect(ByRef nErrorCode As UInteger) As UInteger
        Dim nStatus As UInteger = 0
        Dim aBuffer(0) As Byte
        nErrorCode = DkReadBlockProtectBits(aBuffer)
        If nErrorCode = 0 Then
            ' The protect pattern sits in bits 2 to 4 of the byte; for example, &H14 shifted right
            ' by 2 is 5, and masking with 7 keeps 5. writeBlockProtect applies the reverse shift,
            ' so values 0 to 7 round-trip.
            nStatus = (aBuffer(0) >> 2) And (7)
        End If
        Return nStatus
    End Function

    Public Shared Function readConfig(ByVal reader As Reader, ByRef nErrorCode As UInteger) As String
        ' assume error
        Dim sRetValue As String = ""
        ' Upper bound 4 gives five bytes, decoded as five ASCII characters. Only on success is the
        ' text passed to reader.setVars, with Nothing as the second argument.
        Dim aBuffer(4) As Byte
        nErrorCode = Dk3ReadConfig(aBuffer)
        If nErrorCode = 0 Then
            sRetValue = System.Text.Encoding.ASCII.GetString(aBuffer)
            reader.setVars(sRetValue, Nothing)
        End If
        Return sRetValue
    End Function

    Public Shared Function readElectronicSignature(ByRef nErrorCode As UInteger) As UInteger
        Dim nStatus As UInteger = 0
        Dim aBuffer(2) As Byte
        nErrorCode = DkReadElectronicSignature(aBuffer)
        If nErrorCode = 0 Then
            ' Only the third byte of the three-byte response is used; the result is 0 if the call
            ' fails.
            nStatus = aBuffer(2)
        End If
        Return nStatus
    End Function

    Public Shared Function readFWRev(ByRef nErrorCode As UInteger) As String
        ' assume error
        Dim sRetValue As String = ""
        Dim aBuffer(Def.FW_VERSION_LENGTH) As Byte
        nErrorCode = Dk3ReadFWRev(aBuffer)
        If nErrorCode = 0 Then
            sRetValue = System.Text.Encoding.ASCII.GetString(aBuffer)
        End If
        Return sRetValue
    End Function

    Public Shared Function readKey(ByVal buffer() As Byte, ByVal nSize As UInteger, ByVal nOffset As UInteger) As UInteger
        Dim nCycles As UInteger = 0
        Dim nError As UInteger = 0
        ' A length mismatch returns Def.DK_ERROR_BAD_PARAMETERS without calling the DLL. nCycles
        ' is passed ByVal, so whatever the DLL does with it never comes back here.
        If buffer.Length <> nSize Then
            nError = Def.DK_ERROR_BAD_PARAMETERS
        Else
            nError = Dk3ReadKey(buffer, nSize, nOffset, nCycles)
        End If
        Return nError
    End Function

    Public Shared Function readKeySize(ByRef nErrorCode As UInteger) As UInteger
        Dim nRawKeySize As UInteger = 0
        Dim aBuffer(2) As Byte
        nErrorCode = Dk3ReadKeySize(aBuffer)
        Dim nRetValue As UInteger
        If nErrorCode = 0 Then
            ' On failure nRawKeySize stays 0, which is not a letter, so the result below becomes
            ' 0.
            nRawKeySize = aBuffer(2)
        End If
        nRetValue = 128
        ' The raw byte is a letter: "A" gives 128 and each later letter doubles it; for example,
        ' "C" gives 128 × 2 × 2 = 512. Any byte outside "A" to "Z" gives 0.
        If nRawKeySize >= Asc("A") And nRawKeySize <= Asc("Z") Then
            Dim nElement As Integer = nRawKeySize - Asc("A")
            For i As Integer = 0 To nElement - 1
                nRetValue *= 2
            Next
        Else
            nRetValue = 0
        End If
        Return nRetValue
    End Function


    Public Shared Function readKeyStatus(ByRef nRawStatus As UInteger) As UInteger
        Dim aBuffer(2) As Byte
        Dim nError As UInteger = Dk3ReadKeyStatus(aBuffer)
        ' The byte is copied even when the call fails, so a caller must check the returned code
        ' before trusting nRawStatus.
        nRawStatus = aBuffer(2)

        Return nError
    End Function

    Public Shared Function readSerialNumber(ByRef nErrorCode As UInteger) As Byte()
        Dim aSerialNumber(5) As Byte
        Dim aResponse(7) As Byte
        nErrorCode = Dk3ReadSerialNum(aResponse)
        If nErrorCode = 0 Then
            ' The eight-byte response carries the six serial bytes at indexes 2 to 7. On failure
            ' six zero bytes are returned instead.
            For index As Integer = 0 To 5
                aSerialNumber(index) = aResponse(index + 2)
            Next
        Else
            For index As Integer = 0 To 5
                aSerialNumber(index) = 0
            Next
        End If
        Return aSerialNumber
    End Function

    Public Shared Function resetDevice() As UInteger
        Return DkResetDevice()
    End Function

    Public Shared Function writeBlockProtect(ByVal nBitPattern As UInteger) As UInteger
        Dim aBitPattern(2) As Byte
        ' Only the low three bits are kept and moved to bits 2 to 4; for example, 5 becomes &H14.
        ' The other two bytes of the array stay 0.
        aBitPattern(0) = (nBitPattern And (7)) << 2
        Dim nError As UInteger = DkBlockProtect(aBitPattern)
        Return nError
    End Function


    Public Shared Function writeConfig(ByVal sConfig As String) As UInteger
        ' ASCII encoding turns any non-ASCII character into "?". The length is not checked here,
        ' unlike the fixed five bytes that readConfig reads.
        Dim aBuffer() As Byte = System.Text.Encoding.ASCII.GetBytes(sConfig)
        Dim nError As UInteger = Dk3WriteConfig(aBuffer)
        Return nError
    End Function


    Public Shared Function writeHexKey(ByVal buffer() As Byte, ByVal nSize As UInteger, ByVal nOffset As UInteger) As UInteger
        Dim nCycles As UInteger = 0
        ' Unlike readKey, there is no check that the buffer length matches nSize before the native
        ' call.
        Dim nError As UInteger = Dk3WriteHexKey(buffer, nSize, nOffset, nCycles)
        Return nError
    End Function

    Public Shared Function writeKey(ByVal buffer() As Byte, ByVal nSize As UInteger, ByVal nOffset As UInteger) As UInteger
        Dim nCycles As UInteger = 0
        Dim nError As UInteger = Dk3WriteKey(buffer, nSize, nOffset, nCycles)
        Return nError
    End Function

    Public Shared Function writePageKey(ByVal buffer() As Byte, ByVal nSize As UInteger, ByVal nOffset As UInteger) As UInteger
        Dim nCycles As UInteger = 0
        ' Passes 0 as the handle instead of a handle obtained from openSerial.
        Dim nError As UInteger = DkWritePageKey(0, buffer, nSize, nOffset, nCycles)
        Return nError
    End Function

#End Region


#Region "DK API as DllImports"

    ''' <summary>
    ''' Each import returns the native status code. Byte arrays are blittable and are pinned during
    ''' the call, so data the DLL writes into them is visible to the wrapper afterwards.
    ''' </summary>
    Private Declare Function DkBlockProtect Lib "DKESerialDLL.dll" (ByVal buffer As Byte()) As UInteger
    Private Declare Function DkCloseSerial Lib "DKESerialDLL.dll" (ByVal nHandle As UInteger) As UInteger
    Private Declare Function Dk3EraseKey Lib "DKESerialDLL.dll" () As UInteger
    Private Declare Function DkEraseSector Lib "DKESerialDLL.dll" (ByVal buffer As Byte()) As UInteger
    Private Declare Function Dk3GetDLLVersion Lib "DKESerialDLL.dll" (ByVal buffer As Byte()) As UInteger
    Private Declare Function Dk3IsKeyInserted Lib "DKESerialDLL.dll" () As UInteger
    Private Declare Function DkIsReaderReady Lib "DKESerialDLL.dll" () As UInteger
    ''' <summary>
    ''' nCom and nBaud go by value; only pnHandle is ByRef, so the handle is the only value the DLL
    ''' can pass back besides its return code.
    ''' </summary>
    Private Declare Function DkOpenSerial Lib "DKESerialDLL.dll" (ByVal nCom As UInteger, ByRef pnHandle As UInteger, ByVal nBaud As UInteger) As UInteger
    Private Declare Function DkReadBlockProtectBits Lib "DKESerialDLL.dll" (ByVal buffer As Byte()) As UInteger
    Private Declare Function Dk3ReadConfig Lib "DKESerialDLL.dll" (ByVal buffer As Byte()) As UInteger
    Private Declare Function DkReadElectronicSignature Lib "DKESerialDLL.dll" (ByVal buffer As Byte()) As UInteger
    Private Declare Function Dk3ReadFWRev Lib "DKESerialDLL.dll" (ByVal buffer As Byte()) As UInteger
    Private Declare Function Dk3ReadKey Lib "DKESerialDLL.dll" (ByVal buffer As Byte(), ByVal nSize As UInteger, ByVal nOffset As UInteger, ByVal nCycles As UInteger) As UInteger
    Private Declare Function Dk3ReadKeySize Lib "DKESerialDLL.dll" (ByVal buffer As Byte()) As UInteger
    Private Declare Function Dk3ReadKeyStatus Lib "DKESerialDLL.dll" (ByVal buffer As Byte()) As UInteger
    Private Declare Function Dk3ReadSerialNum Lib "DKESerialDLL.dll" (ByVal buffer As Byte()) As UInteger
    Private Declare Function DkResetDevice Lib "DKESerialDLL.dll" () As UInteger
    Private Declare Function Dk3WriteConfig Lib "DKESerialDLL.dll" (ByVal buffer As Byte()) As UInteger
    Private Declare Function Dk3WriteHexKey Lib "DKESerialDLL.dll" (ByVal buffer As Byte(), ByVal nSize As UInteger, ByVal nOffset As UInteger, ByVal nCycles As UInteger) As UInteger
    Private Declare Function Dk3WriteKey Lib "DKESerialDLL.dll" (ByVal buffer As Byte(), ByVal nSize As UInteger, ByVal nOffset As UInteger, ByVal nCycles As UInteger) As UInteger
    Private Declare Function DkWritePageKey Lib "DKESerialDLL.dll" (ByVal nHandle As UInteger, ByVal buffer As Byte(), ByVal nSize As UInteger, ByVal nOffset As UInteger, ByVal nCycles As UInteger) As UInteger

#End Region

End Class
End Namespace
