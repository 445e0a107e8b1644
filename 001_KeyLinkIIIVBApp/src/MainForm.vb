' Runs a status-and-programming form around a reader and an inserted key: it polls their presence,
' shows firmware, configuration and key details, and lets the user configure the reader, read,
' write, verify and erase key memory, and set block-protect bits. MainForm_Load sets default field
' text, loads keycodes.xml into m_keycodes and starts the timer. The first tick opens the
' configuration dialog through setConfig, and every later tick calls readSystemState and then
' updateGUI. Memory buttons follow a common path: progressInit, then validateRdWr to refresh
' presence and parse and range-check the fields, then generatePattern where data is needed, then a
' Dk.Serial call whose result code goes to the transcript and colours the progress bar.
' m_nStartAddress, m_nByteCount, the presence flags and m_Reader, whose flags (m_bSPI, m_bFlash,
' m_bUniqueId) decide what is read and which controls are enabled, are shared by all of these
' methods.
Imports System.Xml
Partial Public Class MainForm
    'System state variables
    Private m_nHandle As UInt32 = 0
    ''' <summary>
    ''' Base caption captured in MainForm_Load. updateGUI appends " - Connected" or " -
    ''' Disconnected" to this saved text on each tick, so the suffix replaces the old one rather
    ''' than piling up.
    ''' </summary>
    Private m_sAppTitle As String = ""
    Private m_sDllVersion As String = ""
    Private m_sFwVersion As String = ""
    ''' <summary>
    ''' Configuration code shown as "Config Code: ...". setConfig reads it first when it is still
    ''' empty. It is read again when the reader reappears and after a successful configuration
    ''' write.
    ''' </summary>
    Private m_sConfig As String = ""
    ''' <summary>
    ''' Read only for SPI configurations when a key arrives, and shown in hex with at least two
    ''' digits.
    ''' </summary>
    Private m_nSig As UInt32 = 0
    ''' <summary>
    ''' Size read when a key arrives and shown in label_SizeBytes. The range checks in validateRdWr
    ''' and button_SectorErase use m_Reader.m_nSizeBytes instead.
    ''' </summary>
    Private m_nSizeBytes As UInt32 = 0
    ''' <summary>
    ''' Assigned only in readDataFields, then used by every read, write, verify and pattern routine
    ''' below. Callers therefore refresh them through validateRdWr before use.
    ''' </summary>
    Private m_nStartAddress As UInt32 = 0
    Private m_nByteCount As UInt32 = 0
    Private m_bIsReaderPresent As Boolean = False
    Private m_bIsKeyPresent As Boolean = False
    ''' <summary>
    ''' True while the block-protect boxes have been toggled and not yet written, so updateGUI stops
    ''' overwriting them from m_Reader.m_nBlockProtect. It also turns True briefly whenever code
    ''' changes a box, because CheckedChanged fires for programmatic changes too.
    ''' </summary>
    Private m_bBPEditing As Boolean = False
    ''' <summary>
    ''' Makes the first timer tick open the configuration dialog instead of polling.
    ''' </summary>
    Private m_bInitializing As Boolean = True
    Private m_serialNo As Byte()

    ''' <summary>
    ''' Indices used by button_WriteExtended_Click into its four-character range string.
    ''' </summary>
    Private Const e0 As Integer = 0
    Private Const e9 As Integer = 1
    Private Const eA As Integer = 2
    Private Const eF As Integer = 3
    'aliases
    Private m_Reader As New Reader

    'GUI state variables
    Dim m_KeyLabelList() As Label
    ''' <summary>
    ''' Keytype, family and product tree from keycodes.xml. It is filled once by readKeycodes and
    ''' handed to ConfigForm and to the keycode listing in setConfig.
    ''' </summary>
    Dim m_keycodes As List(Of Keytype) 'keycodes.xml data

    ''' <summary>
    ''' Edge memory for readSystemState. Both flags are cleared when the reader disappears, and
    ''' setConfig clears m_bKeyWasIn to force the key details to be read again.
    ''' </summary>
    Private m_bReaderWasPresent As Boolean = False
    Private m_bKeyWasIn As Boolean = False

    Public ReadOnly Property AssemblyCopyright() As String
        Get
            Return My.Application.Info.Copyright
        End Get
    End Property
    Public ReadOnly Property AssemblyTitle() As String
        Get
            Return My.Application.Info.Title
        End Get
    End Property

    '**********************  All important vB Event Handlers here **********************

    Private Sub MainForm_Load(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles MyBase.Load
        ' Turns off visual styles for the whole application. Without them the ProgressBar draws in
        ' its ForeColor, which progressPass and progressFail set to green or red.
        Application.VisualStyleState = System.Windows.Forms.VisualStyles.VisualStyleState.NoneEnabled
        ' Sized for indices 0 to 5, so populateStatusTable can format it before any key has been
        ' read.
        m_serialNo = New Byte(5) {}
        Dim nError As UInt32 = 0

        m_sAppTitle = Me.Text   'this is the default MainForm application name
        'try to open USB device
        m_nHandle = Dk.Serial.openSerial(nError)

        'always leave app with resting defaults in text boxes
        textBox_StartAddress.Text = "0"
        ' Starting values: address 0, 128 bytes and an eight-character pattern, so a first read or
        ' write needs no typing. The text is interpreted in whichever base the Hex check boxes
        ' select.
        textBox_ByteCount.Text = "128"
        textBox_DataPattern.Text = "ABCDEF01"

        textBox_SectorNo.Text = "0"            'Sector Erase 4kB #0 (resets flash config mem)

        progressBar.Minimum = 0
        progressBar.Style = ProgressBarStyle.Continuous
        progressHide()

        '*****  Set up member variables ****
        m_KeyLabelList = New Label() {label_Key, label_BlockProt, label_ElecSig, label_SerialNo, label_Family, label_Memory, label_Voltage, label_PageSize, label_SizeBytes}
        ' Must run before the timer starts, because the first tick calls setConfig, which passes
        ' m_keycodes to ConfigForm. A missing or malformed keycodes.xml raises an exception from
        ' inside this call.
        readKeycodes()

        transcribe("Transcript Window:", True)
        ' Enabled last, so the first tick finds the labels, defaults and keycodes already set up.
        timer.Enabled = True    'Initialize and load the Config data
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As System.Object, _
                              ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                               Handles MyBase.FormClosing 'for Right-MouseClick "Close"
        ' Closes the handle opened in MainForm_Load, or the one that button_Reset_Click put in its
        ' place.
        Dk.Serial.closeSerial(m_nHandle)
    End Sub

    Private Function umax(ByVal a As UInt32, ByVal b As UInt32) As UInt32
        umax = a
        If a < b Then
            umax = b
        End If
    End Function

    ''' <summary>
    ''' Unsigned minimum; dispHexData uses it to cap each output line at 16 bytes.
    ''' </summary>
    Private Function umin(ByVal a As UInt32, ByVal b As UInt32) As UInt32
        umin = a
        If b < a Then
            umin = b
        End If
    End Function

    '**********************  Screen update routines
    Public Function getAssyTitle() As String
        ' Produces text such as "Title (AssemblyName)" from the title attribute and the assembly's
        ' simple name.
        Dim assy As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim assyName As System.Reflection.AssemblyName = assy.GetName
        getAssyTitle = Me.AssemblyTitle + " (" + assyName.Name + ")"
    End Function

    Public Function getAssyVersion() As String
        Dim assy As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim assyName As System.Reflection.AssemblyName = assy.GetName
        ' Four-part assembly version, major.minor.build.revision, prefixed with "Version ".
        getAssyVersion = "Version " + assyName.Version.ToString
    End Function

    Public Function getAssyCopyright() As String
        getAssyCopyright = Me.AssemblyCopyright
    End Function

    Public Function getDllVersion() As String
        getDllVersion = "DLL Version " + m_sDllVersion
    End Function

    Public Function getFWVersion() As String
        getFWVersion = "Firmware " + m_sFwVersion
    End Function

    ''' <summary>
    ''' Presence is polled on every call, but firmware, config and key details are read only when
    ''' the reader or key first appears, and key details again after setConfig writes a new code.
    ''' </summary>
    Public Sub readSystemState()
        Dim bWasKeyIn As Boolean = False, keyColor As Color
        Dim nError As UInt32 = 0

        ' The DLL version is fetched on every poll, unlike the firmware version.
        m_sDllVersion = Dk.Serial.getDllVersion()
        ' isReaderReady and isKeyInserted report presence by returning 0.
        m_bIsReaderPresent = (Dk.Serial.isReaderReady() = 0)
        If (m_bIsReaderPresent = True) Then
            If m_bReaderWasPresent = False Then
                m_bReaderWasPresent = True
                ' Firmware and config are read only on the first poll that finds the reader.
                ' readConfig also receives m_Reader, whose flags (m_bSPI, m_bUniqueId, eShape) the
                ' rest of this method relies on.
                m_sFwVersion = Dk.Serial.readFWRev(nError)
                m_sConfig = Dk.Serial.readConfig(m_Reader, nError)
            End If
            ' Pale green marks present and pale red (255, 227, 231) marks absent, for the firmware
            ' box, the config label and the key labels.
            textBox_FwVersion.BackColor = Color.FromArgb(227, 255, 228)
            label_Config.BackColor = Color.FromArgb(227, 255, 228)

            m_bIsKeyPresent = (Dk.Serial.isKeyInserted() = 0)
            If (m_bIsKeyPresent = True) Then
                If m_bKeyWasIn = False Then
                    m_bKeyWasIn = True
                    ' bWasKeyIn is local and is True only on the poll where the key first appears.
                    ' This limits the slower detail reads below to once per insertion.
                    bWasKeyIn = True
                End If
                keyColor = Color.FromArgb(227, 255, 228)
                ' The picture follows m_Reader.eShape only while a key is in. With no key it shows
                ' the bare reader, and with no reader the no-reader image.
                Select Case m_Reader.eShape
                    Case Reader.eShapes.eDevice : pictureBox_Device.Image = My.Resources.devDevice
                    Case Reader.eShapes.ePlugShape : pictureBox_Device.Image = My.Resources.devPlug
                    Case Reader.eShapes.eBarShape : pictureBox_Device.Image = My.Resources.devBar
                    Case Reader.eShapes.eTokenShape : pictureBox_Device.Image = My.Resources.devToken
                    Case Reader.eShapes.eKeyShape : pictureBox_Device.Image = My.Resources.devKey
                    Case Else : pictureBox_Device.Image = My.Resources.devDevice
                End Select
            Else
                m_bKeyWasIn = False
                keyColor = Color.FromArgb(255, 227, 231)
                pictureBox_Device.Image = My.Resources.devReader
            End If
            If bWasKeyIn = True Then    'first time a key was present
                ' Block protect and signature are read only for SPI configurations. Otherwise they
                ' keep their previous values, and populateStatusTable shows "none" for them.
                If (m_Reader.m_bSPI = True) Then
                    m_Reader.m_nBlockProtect = Dk.Serial.readBlockProtect(nError)
                    m_nSig = Dk.Serial.readElectronicSignature(nError)
                End If
                m_nSizeBytes = Dk.Serial.readKeySize(nError)
                If m_Reader.m_bUniqueId Then
                    ' MainForm_Load starts m_serialNo as six zero bytes; a key's arrival or a new
                    ' code rereads it.
                    m_serialNo = Dk.Serial.readSerialNumber(nError)
                End If
            End If
        Else    '***** not m_bIsReaderPresent
            ' Clearing the was-present flags means firmware, config and key details are all read
            ' again when the reader returns.
            m_bIsKeyPresent = False
            m_bKeyWasIn = False
            m_bReaderWasPresent = False
            textBox_FwVersion.BackColor = Color.FromArgb(255, 227, 231)
            label_Config.BackColor = Color.FromArgb(255, 227, 231)
            keyColor = Color.FromArgb(255, 227, 231)
            pictureBox_Device.Image = My.Resources.devNoReader
        End If
        'Color Status labels
        For Each lbl As Label In m_KeyLabelList
            lbl.BackColor = keyColor
        Next
    End Sub

    Public Sub populateStatusTable()
        Dim n As Integer = 0

        Me.label_AssyName.Text = getAssyTitle()
        Me.label_AssyVersion.Text = getAssyVersion()
        Me.label_Copyright.Text = getAssyCopyright()
        Me.label_DLLVersion.Text = getDllVersion()
        ' The update is skipped while the box has focus, so the user can select or copy its text
        ' without each timer tick replacing it.
        If textBox_FwVersion.Focused = False Then
            Me.textBox_FwVersion.Text = getFWVersion()
        End If
        Me.label_Config.Text = "Config Code: " + m_sConfig
        If (m_bIsKeyPresent = True) Then
            Me.label_Key.Text = "Key Present"
            If m_Reader.m_bSPI Then
                Me.label_BlockProt.Text = "Block Prot: " + m_Reader.m_sBlockProtect
                Me.label_ElecSig.Text = "Elec Sig: 0x" + m_nSig.ToString("X2")
            Else
                Me.label_BlockProt.Text = "Block Prot: none"
                Me.label_ElecSig.Text = "Elec Sig: none"
            End If
            ' Prints six hex bytes separated by spaces, e.g. "Serial No: 00 1A 2B 3C 4D 5E".
            If m_Reader.m_bUniqueId Then
                Me.label_SerialNo.Text = "Serial No: " + m_serialNo(0).ToString("X2")
                For n = 1 To 5
                    Me.label_SerialNo.Text += " " + m_serialNo(n).ToString("X2")
                Next
            Else
                Me.label_SerialNo.Text = "Serial No: none"
            End If
        Else
            Me.label_Key.Text = "Key Absent"
            Me.label_BlockProt.Text = "Block Prot: none"
            Me.label_ElecSig.Text = "Elec Sig: none"
            Me.label_SerialNo.Text = "Serial No: none"
        End If
        ' Family, memory, voltage and page size come from m_Reader and are shown whether or not a
        ' key is in.
        Me.label_Family.Text = "Family: " + m_Reader.m_sFamilyType
        Me.label_Memory.Text = "Memory: " + m_Reader.m_sMemoryType
        Me.label_Voltage.Text = "Voltage: " + m_Reader.m_sVoltage
        Me.label_PageSize.Text = "Page Size: " + m_Reader.m_sPageSize
        Me.label_SizeBytes.Text = m_nSizeBytes.ToString + " bytes"
    End Sub

    Public Sub updateGUI()
        ' Stays 0 when the configuration is not SPI or no key is present, so the block-protect
        ' boxes then show all bits clear.
        Dim nBlockProtect As UInt32 = 0

        If m_bIsReaderPresent = True Then
            Me.Text = m_sAppTitle + " - Connected"
        Else
            Me.Text = m_sAppTitle + " - Disconnected"
        End If
        populateStatusTable()

        ' Sector erase needs a flash configuration. Page write needs flash and SPI together.
        If (m_Reader.m_bFlash = True) Then
            Me.button_SectorErase.Enabled = True
            Me.textBox_SectorNo.Enabled = True
            If (m_Reader.m_bSPI = True) Then
                Me.button_PageWrite.Enabled = True
            Else
                Me.button_PageWrite.Enabled = False
            End If
        Else
            Me.button_SectorErase.Enabled = False
            Me.textBox_SectorNo.Enabled = False
            Me.button_PageWrite.Enabled = False
        End If

        If (m_Reader.m_bSPI = True) Then
            ' BP2 is shown only when m_Reader.m_nBpBitCount is 3.
            Me.checkBox_BP2.Visible = (m_Reader.m_nBpBitCount = 3)  'BP2 hidden if not present
            Me.groupBox_BlockProtect.Enabled = True
            If m_bIsKeyPresent Then
                nBlockProtect = m_Reader.m_nBlockProtect
            End If
        Else
            Me.groupBox_BlockProtect.Enabled = False
        End If

        ' Bits map BP2 = &H4, BP1 = &H2, BP0 = &H1, so a value of 5 checks BP2 and BP0. Setting
        ' Checked fires the CheckedChanged handlers, which set m_bBPEditing. The reset after these
        ' lines keeps code-driven changes from counting as user edits, so later polls keep
        ' updating the boxes.
        If Not m_bBPEditing Then
            Me.checkBox_BP2.Checked = ((nBlockProtect And &H4) = &H4)
            Me.checkBox_BP1.Checked = ((nBlockProtect And &H2) = &H2)
            Me.checkBox_BP0.Checked = ((nBlockProtect And &H1) = &H1)
            m_bBPEditing = False
        End If
    End Sub

    '****************** Data Format Support Routines
    Public Sub dispHexData(ByVal dataBuffer As Byte(), ByVal nDataSize As UInt32, ByVal nStartAddress As UInt32)
        ' Lookup table: a nibble from 0 to 15 indexes its hex digit character.
        Dim asciiPad As Byte() = System.Text.Encoding.ASCII.GetBytes("0123456789ABCDEF")
        Dim asciiSpace As Byte() = System.Text.Encoding.ASCII.GetBytes(" ")
        Dim asciiDot As Byte() = System.Text.Encoding.ASCII.GetBytes(".")

        Dim sAddress As String = ""
        Dim sDataLine As String = ""
        Dim nRecords As UInt32 = 0   'total number of lines of data
        ' 50 bytes: 16 data bytes at three characters each (two digits and a space), plus one
        ' extra space after byte 7 and another after byte 15.
        Dim data(49) As Byte
        Dim ascii(15) As Byte

        If nDataSize > 0 Then
            transcribe("==ADDR=== ===================== HEX ======================  == ASCII DATA ==", True)

            ' Ceiling division by 16. For example, nDataSize 20 gives 1 + 19 \ 16 = 2 lines, and
            ' the second line holds 4 bytes and 12 blank slots.
            nRecords = 1 + (nDataSize - 1) \ 16   'total number of lines of data
            For i As UInt32 = 0 To nRecords - 1 'for each line of data 
                Dim nRecordNo As UInt32 = i * 16
                Dim nBytesThisRecord As UInt32 = umin(16, nDataSize - nRecordNo)
                Dim nTxCount As UInt32 = 0

                sAddress = ((nStartAddress + i * 16) >> 16).ToString("X04") + " " + ((nStartAddress + i * 16) And &HFFFFL).ToString("X04") + ":"
                For nByteNo As UInt32 = 0 To 15 ' for the 16 bytes of the line
                    If (nByteNo < nBytesThisRecord) Then
                        Dim nByte As Byte = dataBuffer(nRecordNo + nByteNo)
                        data(nTxCount) = asciiPad(nByte >> 4)  '2 hex digits 
                        nTxCount += 1
                        data(nTxCount) = asciiPad(nByte And 15)
                        nTxCount += 1
                        data(nTxCount) = asciiSpace(0)
                        nTxCount += 1
                        ' Control codes below 32 and bytes above 126 show as '.' in the ASCII
                        ' column, so the line stays printable.
                        If ((nByte < 32) Or (nByte > 126)) Then
                            ascii(nByteNo) = asciiDot(0) 'add single Char to ascii
                        Else
                            ascii(nByteNo) = nByte 'add single Char to ascii
                        End If
                    Else
                        ' Past the end of the data, both the hex and the ASCII slots are filled
                        ' with spaces, so the columns stay aligned.
                        data(nTxCount) = asciiSpace(0)
                        nTxCount += 1
                        data(nTxCount) = asciiSpace(0)
                        nTxCount += 1
                        data(nTxCount) = asciiSpace(0)
                        nTxCount += 1
                        ascii(nByteNo) = asciiSpace(0)
                    End If
                    If (nByteNo Mod 8 = 7) Then
                        data(nTxCount) = asciiSpace(0)
                        nTxCount += 1
                    End If
                Next
                ' data and ascii are reused from line to line. Every slot is rewritten on each
                ' line, so nothing from the previous line carries over.
                sDataLine = sAddress + System.Text.Encoding.ASCII.GetString(data) + System.Text.Encoding.ASCII.GetString(ascii)
                transcribe(sDataLine, False)
            Next
            ' An empty message appends nothing but still scrolls the transcript to its end once,
            ' after the per-line calls that did not scroll.
            transcribe("", True)
        End If
    End Sub

    'Procedure to display user prompts
    Public Sub transcribe(ByRef sMsg As String, ByVal bScroll As Boolean)
        ' Collapsing the selection to the end of the text and replacing it appends the message,
        ' wherever the user left the caret or selection.
        transcript.SelectionStart = transcript.TextLength
        transcript.SelectionLength = 0
        ' An empty message adds no blank line.
        If (sMsg.Length > 0) Then
            transcript.SelectedText = sMsg + ControlChars.NewLine
        End If
        If bScroll Then
            transcript.ScrollToCaret()
        End If
    End Sub

    ''' <summary>
    ''' Parses each field in the base chosen by its Hex box. Empty or non-numeric text, or a value
    ''' above UInt32.MaxValue, leaves that field 0 and returns False.
    ''' </summary>
    Public Function readDataFields() As Boolean
        Dim sText As String, sMsg As String, bParsed As Boolean

        m_nStartAddress = 0
        sText = textBox_StartAddress.Text
        If checkBox_HexStartAddress.Checked Then
            bParsed = UInt32.TryParse(sText, System.Globalization.NumberStyles.HexNumber, Nothing, m_nStartAddress)
        Else
            bParsed = UInt32.TryParse(sText, System.Globalization.NumberStyles.Integer, Nothing, m_nStartAddress)
        End If

        m_nByteCount = 0
        sText = textBox_ByteCount.Text
        If checkBox_HexByteCount.Checked Then
            ' And is used rather than AndAlso, so the byte count is parsed even when the start
            ' address failed. Both values are then reported.
            bParsed = bParsed And UInt32.TryParse(sText, System.Globalization.NumberStyles.HexNumber, Nothing, m_nByteCount)
        Else
            bParsed = bParsed And UInt32.TryParse(sText, System.Globalization.NumberStyles.Integer, Nothing, m_nByteCount)
        End If

        ' Logged on every call, including failures where a field shows 0.
        sMsg = "Read Data Fields: Start Address = " + m_nStartAddress.ToString + " Byte Count = " + m_nByteCount.ToString
        transcribe(sMsg, True)
        Return bParsed
    End Function

    Public Sub validateRdWr(ByRef sMsg As String, ByVal sFcn As String, ByRef bSuccess As Boolean)
        ' Refreshes presence and the status display before checking, so a key pulled between timer
        ' ticks is still caught.
        readSystemState()
        updateGUI()

        ' bSuccess arrives True or already False, and this routine only ever clears it. Reasons
        ' are appended to sMsg, and the presence check appends its reason even when bSuccess was
        ' already False.
        If Not isReaderAndKeyPresent(sMsg) Then
            bSuccess = False
        End If

        ' Checks run in this order: parse, zero count, device range, Microwire alignment. The
        ' first one that fails decides the message.
        If bSuccess Then
            If Not readDataFields() Then
                sMsg += "Invalid Start Address or Number of Bytes"
                bSuccess = False
            ElseIf m_nByteCount = 0 Then
                sMsg += "No bytes requested"
                bSuccess = False
            ElseIf (m_nByteCount + m_nStartAddress) > m_Reader.m_nSizeBytes Then
                sMsg += "Can't " + sFcn + " " + m_nByteCount.ToString() +
                " bytes starting at byte " + m_nStartAddress.ToString() +
                " of device with size of only " + m_Reader.m_sBytes
                bSuccess = False
            ElseIf ((m_nStartAddress And &H1) = &H1) And (m_Reader.m_sFamilyType = "MWire") Then
                sMsg += "Microwire is addressed with even addresses"
                bSuccess = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds m_nByteCount bytes for writing or comparing. If bSuccess is already False, it returns
    ''' a one-byte array, which callers then do not use. A Hex pattern with a non-hex digit clears
    ''' bSuccess.
    ''' </summary>
    Public Function generatePattern(ByRef sMsg As String, ByRef bSuccess As Boolean) As Byte()
        Dim pattern(0) As Byte
        Dim dataPatternString As String = ""
        Dim nBytesInPattern As Integer = 0
        Dim nStep As Integer = 0

        If bSuccess Then
            dataPatternString = textBox_DataPattern.Text
            nBytesInPattern = dataPatternString.Length
            nStep = nBytesInPattern
            ' The 8-character limit applies only in Hex mode, which packs at most four bytes.
            ' Plain-text patterns of any length are repeated as typed.
            If (nBytesInPattern > 8) And checkBox_HexDataPattern.Checked Then
                sMsg += "Too many Hex pattern bytes (8 maximum)"
                bSuccess = False
            End If
        End If

        If bSuccess Then
            ' For a plain-text pattern these ASCII bytes are used as they are, with nStep equal to
            ' the text length. For example, "AB" fills 41 42 41 42 and so on.
            Dim iPattern As Byte() = System.Text.Encoding.ASCII.GetBytes(dataPatternString)
            Dim bAddressPattern As Boolean = False

            Select Case nBytesInPattern
                ' Empty pattern text selects the address pattern. Each group of nStep bytes holds
                ' the ASCII hex of the address of the group's first byte. For example, a 2048-byte
                ' device starting at 0 gets "0000", "0004", "0008" and so on.
                Case 0  'handles both Microwire word addressing and binary addressing
                    bAddressPattern = True
                    ' Digit count grows with device size: six above 65536 bytes, four above 256
                    ' bytes, otherwise two.
                    If m_Reader.m_nSizeBytes > 65536 Then
                        nStep = 6   'hex digits 000000 > 0FFFFF
                    ElseIf m_Reader.m_nSizeBytes > 256 Then
                        nStep = 4
                    Else
                        nStep = 2
                    End If
                Case Else
                    If checkBox_HexDataPattern.Checked Then     ' Hex pattern
                        ' Two hex digits make one byte, rounding up. "ABC" gives nStep 2 and the
                        ' bytes 0A BC. "ABCDEF01" gives the four bytes AB CD EF 01, in the order
                        ' typed.
                        nStep = ((nBytesInPattern + 1) \ 2)
                        Dim nPatternHex As Integer = 0
                        If Not Int32.TryParse(dataPatternString, System.Globalization.NumberStyles.HexNumber, Nothing, nPatternHex) Then
                            sMsg += "not all data is hex"
                            bSuccess = False
                        End If
                        If nStep > 4 Then nStep = 4     ' max of 4 bytes
                        ReDim iPattern(nStep - 1)  'converts dataPatternString into nStep bytes
                        For i As Integer = 0 To nStep - 1
                            ' Fills from the last slot backwards with the value's low byte, so the
                            ' most significant byte ends up first.
                            iPattern(nStep - i - 1) = CByte(nPatternHex And &HFF)
                            nPatternHex = nPatternHex >> 8
                        Next
                    End If
            End Select
            'build data array to send to Target Reader
            ReDim pattern(m_nByteCount - 1)
            Dim iByte As Integer = 0

            ' iByte cycles from 0 to nStep - 1 through iPattern, repeating it across m_nByteCount
            ' bytes. A count that is not a multiple of nStep ends mid-pattern; for example, 10
            ' bytes of "ABCD" end with "AB".
            For i As Integer = 0 To m_nByteCount - 1
                If (iByte = 0) And bAddressPattern Then
                    ' The address text is rebuilt at the start of each group, from the address of
                    ' that group's first byte.
                    iPattern = System.Text.Encoding.ASCII.GetBytes((m_nStartAddress + i).ToString("X0" + nStep.ToString()))
                End If
                pattern(i) = iPattern(iByte)
                iByte += 1
                If iByte >= nStep Then
                    iByte = 0
                End If
            Next i
        End If
        Return (pattern)
    End Function

    Public Function isReaderAndKeyPresent(ByRef sMsg As String) As Boolean
        Dim bSuccess As Boolean = False

        'is the GUI working with the current key type
        m_bIsReaderPresent = (Dk.Serial.isReaderReady() = 0)
        If (m_bIsReaderPresent = True) Then
            m_bIsKeyPresent = (Dk.Serial.isKeyInserted() = 0)
            If (m_bIsKeyPresent = True) Then
                bSuccess = True
            Else
                sMsg += "Key not inserted"
            End If
        Else
            sMsg += "Reader not present"
        End If
        Return (bSuccess)
    End Function

    '******************************  Progress Bar Routines
    Private Sub progressHide()
        ' Hides the bar and resets it to an empty 0-100 blue bar, ready for progressInit.
        progressBar.Visible = False
        progressBar.Value = 0
        progressBar.Maximum = 100
        progressBar.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' nMaximum matches the number of Increment calls the caller makes: 2 for writes and erases, 3
    ''' for read and verify.
    ''' </summary>
    Private Sub progressInit(ByVal nMaximum As Integer)
        progressBar.Value = 0
        progressBar.Maximum = nMaximum
        progressBar.ForeColor = Color.Blue
        progressBar.Visible = True
    End Sub

    Private Sub progressFail()
        ' Fills the bar and colours it red. progressPass does the same in green, so the outcome
        ' shows however many steps actually ran.
        progressBar.Value = progressBar.Maximum
        progressBar.ForeColor = Color.Red
        progressBar.Visible = True
    End Sub

    Private Sub progressPass()
        progressBar.Value = progressBar.Maximum
        progressBar.ForeColor = Color.LimeGreen
        progressBar.Visible = True
    End Sub

    '******************************  Data Entry Routines
    Private Sub checkBox_HexStartAddress_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBox_HexStartAddress.CheckedChanged
        Dim nValue As UInt32 = 0
        Dim sText As String = textBox_StartAddress.Text

        If sText.Length = 0 Then
            sText = "0"
        End If
        ' Checked now means the text was decimal until this click, so it is converted to hex, e.g.
        ' "128" becomes "80". Unchecking converts back. Empty text counts as 0, and text that is
        ' not a number in the old base stays as typed.
        If checkBox_HexStartAddress.Checked Then
            If UInt32.TryParse(sText, System.Globalization.NumberStyles.Integer, Nothing, nValue) Then
                textBox_StartAddress.Text = nValue.ToString("X")
            End If
        Else
            If UInt32.TryParse(sText, System.Globalization.NumberStyles.HexNumber, Nothing, nValue) Then
                textBox_StartAddress.Text = nValue.ToString()
            End If
        End If
    End Sub

    Private Sub checkBox_HexByteCount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBox_HexByteCount.CheckedChanged
        Dim nValue As UInt32 = 0
        Dim sText As String = textBox_ByteCount.Text

        If sText.Length = 0 Then
            sText = "0"
        End If
        ' Same conversion as for the start address: "255" becomes "FF" when checked, and "FF"
        ' becomes "255" when unchecked.
        If checkBox_HexByteCount.Checked Then
            If UInt32.TryParse(sText, System.Globalization.NumberStyles.Integer, Nothing, nValue) Then
                textBox_ByteCount.Text = nValue.ToString("X")
            End If
        Else
            If UInt32.TryParse(sText, System.Globalization.NumberStyles.HexNumber, Nothing, nValue) Then
                textBox_ByteCount.Text = nValue.ToString()
            End If
        End If
    End Sub

    Private Sub textBox_DataPattern_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBox_DataPattern.TextChanged
        ' An empty pattern switches generatePattern to the address pattern, and the label tells
        ' the user which mode applies.
        If textBox_DataPattern.Text.Length = 0 Then
            label_DataPattern.Text = "Address Pattern"
        Else
            label_DataPattern.Text = "Data Pattern"
        End If
    End Sub

    '*****************************  User Button Event Handlers
    Private Sub button_Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Reset.Click
        Dim sMsg As String = "Reset communications with Reader: ", nError As UInt32

        '*****  Reset the Reader
        nError = Dk.Serial.resetDevice()
        ' Reset, close and reopen run in sequence, each only if the previous step returned 0. The
        ' first nonzero code is decoded into the transcript, and the remaining steps are skipped.
        If (nError = 0) Then
            nError = Dk.Serial.closeSerial(m_nHandle)
        End If
        If (nError = 0) Then
            ' The new handle replaces m_nHandle, which MainForm_FormClosing closes later.
            m_nHandle = Dk.Serial.openSerial(nError)
        End If
        If (nError = 0) Then
            readSystemState()
            updateGUI()
            sMsg += "Success"
        Else
            sMsg += "Failed - " + Dk.Serial.decodeError(nError)
        End If
        transcribe(sMsg, True)
    End Sub

    Private Sub button_Configure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Configure.Click
        setConfig()
    End Sub

    Private Sub setConfig()
        ' If the code has never been read, it is read now, so the dialog opens on the current
        ' code.
        If m_sConfig.Length = 0 Then
            Dim nError As UInt32 = 0
            m_sConfig = Dk.Serial.readConfig(m_Reader, nError)
        End If
        ' ConfigForm receives the current code and the keycode tree. ShowDialog blocks until the
        ' form closes.
        Dim frmConfig As New ConfigForm(m_sConfig, m_keycodes)
        frmConfig.ShowDialog()

        Dim sProposedConfig As String = frmConfig.sConfig
        Dim result As System.Windows.Forms.DialogResult = frmConfig.DialogResult

        ' OK proposes a new code and Yes asks for the keycode listing. Any other result changes
        ' nothing.
        If (result = System.Windows.Forms.DialogResult.OK) Then
            sProposedConfig = frmConfig.sConfig
            Dim bFromKeycodeList As Boolean = False
            Dim selProduct As Product = frmConfig.product

            If Not IsNothing(selProduct) Then
                ' The product description is printed only when the returned code equals the
                ' selected product's code. A hand-edited code is written without it, and pproduct
                ' stays Nothing.
                If (selProduct.sCode = sProposedConfig) Then
                    bFromKeycodeList = True
                End If
            End If

            ' Reader.validate is checked before m_Reader or the device is touched, so an invalid
            ' code leaves both as they were.
            If Reader.validate(sProposedConfig) Then   ' Validate before "set" operation
                Dim pproduct As Product = Nothing
                If bFromKeycodeList Then
                    pproduct = selProduct
                    Dim pfamily As Family = selProduct.family
                    Dim pkeytype As Keytype = pfamily.keytype
                    Dim s_msg As String = "Selected configuration:"
                    transcribe(s_msg, True)
                    s_msg = ("     Type:").PadRight(15) + pkeytype.sName
                    transcribe(s_msg, True)
                    s_msg = ("     Product:").PadRight(15) + pfamily.sName + " " + selProduct.sName
                    transcribe(s_msg, True)
                    s_msg = ("     Shape:").PadRight(15) + pfamily.sShape
                    transcribe(s_msg, True)
                    s_msg = ("     Voltage:").PadRight(15) + pfamily.sVoltage
                    transcribe(s_msg, True)
                    s_msg = ("     Code:").PadRight(15) + selProduct.sCode
                    transcribe(s_msg, True)
                End If
                ' m_Reader is set from the code and the optional product before writeConfig runs.
                m_Reader.setVars(sProposedConfig, pproduct)
                Dim nError As UInt32 = Dk.Serial.writeConfig(sProposedConfig)  'check for error that may happen by "sticking it"
                If nError <> 0 Then
                    Dim s_msg As String = Dk.Serial.decodeError(nError)
                    transcribe(s_msg, True)
                Else
                    Dim s_msg As String = "Success writing new configuration: " + sProposedConfig
                    transcribe(s_msg, True)
                    ' On success the code is read back through readConfig into m_Reader, and the
                    ' status is refreshed at once instead of waiting for the next tick.
                    m_sConfig = Dk.Serial.readConfig(m_Reader, nError)  'Things like product type, family, etc. hide in m_Reader
                    m_bKeyWasIn = False     'the key under the new code is read as if just inserted
                    readSystemState()
                    updateGUI()
                    ' Flash configurations get both a transcript line and a message box reminding
                    ' the user to erase before rewriting.
                    If m_Reader.m_bFlash = True Then
                        s_msg = "Remember to erase your Serial Flash device before re-writing."
                        transcribe(s_msg, True)
                        MessageBox.Show("Remember to erase your Serial Flash device before re-writing.",
                                        "Please Note:")
                    End If
                End If  'Dk.Serial.writeConfig valid config (nError <> 0)
            Else
                Dim s_msg As String = "Invalid proposed configuration: " + sProposedConfig
                transcribe(s_msg, True)
            End If  'Reader.validate(sProposedConfig) is true
        ElseIf (result = System.Windows.Forms.DialogResult.Yes) Then
            Dim s_msg As String = "Keycode List:"
            transcribe(s_msg, False)
            ' Walks keytype, family and product, and prints only released products, with the name
            ' padded to 32 characters before the code. The transcript scrolls only once, at the
            ' end.
            For Each pkeytype As Keytype In m_keycodes
                s_msg = pkeytype.getHeader()
                transcribe(s_msg, False)
                For Each pfamily As Family In pkeytype.families
                    For Each aProduct As Product In pfamily.products
                        If aProduct.bReleased Then
                            s_msg = "  " + pfamily.sName + " " + aProduct.sName
                            s_msg = s_msg.PadRight(32)
                            s_msg += "(" + aProduct.sCode + ")"
                            transcribe(s_msg, False)
                        End If
                    Next
                Next
            Next
            s_msg = "Keycode List complete"
            transcribe(s_msg, True)
        End If
        ' Disposed only after sConfig, product and DialogResult have been read from the form.
        frmConfig.Dispose()
    End Sub

    Private Sub button_ReadBP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ReadBP.Click
        progressInit(2)
        Dim nError As UInt32 = 0
        m_bIsReaderPresent = (Dk.Serial.isReaderReady = 0)
        Dim nBlockProtect As UInt32 = 0
        Dim sMsg As String = "Reading Block Protect Bits: "

        ' nBlockProtect stays 0 when the reader or key is missing, the configuration is not SPI or
        ' the read fails. In those cases the boxes and m_Reader.m_nBlockProtect are cleared.
        If isReaderAndKeyPresent(sMsg) Then
            If (m_Reader.m_bSPI = True) Then
                progressBar.Increment(1)
                nBlockProtect = Dk.Serial.readBlockProtect(nError)
                progressBar.Increment(1)
                If nError = 0 Then
                    m_Reader.m_nBlockProtect = nBlockProtect
                    sMsg += m_Reader.m_sBlockProtect
                    label_BlockProt.Text = "Block Prot: " + m_Reader.m_sBlockProtect
                    progressPass()
                Else
                    nBlockProtect = 0
                    sMsg += Dk.Serial.decodeError(nError)
                    progressFail()
                End If
            Else
                sMsg += "Not SPI device"
                progressHide()
            End If
        Else
            progressHide()
        End If

        checkBox_BP2.Checked = ((nBlockProtect And &H4) = &H4)
        checkBox_BP1.Checked = ((nBlockProtect And &H2) = &H2)
        checkBox_BP0.Checked = ((nBlockProtect And &H1) = &H1)
        ' The Checked changes above set m_bBPEditing through the handlers. Resetting it lets
        ' polling update the boxes again.
        m_bBPEditing = False
        m_Reader.m_nBlockProtect = nBlockProtect
        transcribe(sMsg, True)
    End Sub

    Private Sub button_WriteBP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_WriteBP.Click
        Dim sMsg As String = "Writing Block Protect Bits: "

        progressInit(2)
        If isReaderAndKeyPresent(sMsg) Then
            Dim nBP As UInt32 = 0
            Dim nError As UInt32 = 0

            ' The boxes combine into a three-bit value, BP2 = 4, BP1 = 2, BP0 = 1; for example,
            ' BP2 and BP0 checked write 5.
            If checkBox_BP2.Checked Then nBP = &H4
            If checkBox_BP1.Checked Then nBP = nBP Or &H2
            If checkBox_BP0.Checked Then nBP = nBP Or &H1

            progressBar.Increment(1)
            nError = Dk.Serial.writeBlockProtect(nBP)
            progressBar.Increment(1)
            If nError = 0 Then
                m_Reader.m_nBlockProtect = nBP
                sMsg += "success writing value: " + m_Reader.m_sBlockProtect
                label_BlockProt.Text = "Block Prot: " + m_Reader.m_sBlockProtect
                progressPass()
                ' The editing flag is cleared only on success, so unwritten box states stay on
                ' screen after a failed write.
                m_bBPEditing = False
            Else
                sMsg += Dk.Serial.decodeError(nError)
                progressFail()
            End If
        Else
            progressHide()
        End If
        transcribe(sMsg, True)
    End Sub

    Private Sub button_Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Write.Click
        Dim sMsg As String = "Writing Dalvoza device: ", sFcn As String = "write", bSuccess As Boolean = True

        progressInit(2)
        ' validateRdWr and generatePattern share bSuccess ByRef. Once it is False, generatePattern
        ' builds nothing and the write is skipped.
        validateRdWr(sMsg, sFcn, bSuccess)
        Dim pattern() As Byte = generatePattern(sMsg, bSuccess)
        If bSuccess Then
            progressBar.Increment(1)
            Dim nError As UInt32 = Dk.Serial.writeKey(pattern, m_nByteCount, m_nStartAddress)
            progressBar.Increment(1)
            If nError = 0 Then
                sMsg += "succeeded"
                progressPass()
            Else
                sMsg += Dk.Serial.decodeError(nError)
                progressFail()
            End If
        Else
            progressHide()
        End If
        transcribe(sMsg, True)
    End Sub

    Private Sub button_PageWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_PageWrite.Click
        Dim sMsg As String = "Page Write Dalvoza device: ", sFcn As String = "page write", bSuccess As Boolean = True

        progressInit(2)
        validateRdWr(sMsg, sFcn, bSuccess)
        ' The count is also limited to one page. For example, with a 256-byte page, 300 bytes are
        ' refused with "try 256 or less".
        If m_nByteCount > m_Reader.m_nPageSize Then
            sMsg += m_nByteCount.ToString + " bytes requested - try " + m_Reader.m_nPageSize.ToString + " or less"
            bSuccess = False
        End If
        Dim pattern() As Byte = generatePattern(sMsg, bSuccess)
        If bSuccess Then
            progressBar.Increment(1)
            Dim nError As UInt32 = Dk.Serial.writePageKey(pattern, m_nByteCount, m_nStartAddress)
            progressBar.Increment(1)
            If nError = 0 Then
                sMsg += "succeeded"
                progressPass()
            Else
                sMsg += Dk.Serial.decodeError(nError)
                progressFail()
            End If
        Else
            progressHide()
        End If
        transcribe(sMsg, True)
    End Sub

    Private Sub button_FileWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_FileWrite.Click
        Dim sMsg As String = "File Write Dalvoza device: ", sFcn As String = "file write", bSuccess As Boolean = True
        Dim pattern(0) As Byte, nBytesFromFile As Integer = 0, sFilename As String
        Dim sFilename_short As String = "file"

        progressInit(2)
        Dim fileDialogResult As System.Windows.Forms.DialogResult = openFileDialog_FileWrite.ShowDialog()
        sFilename = openFileDialog_FileWrite.FileName
        If fileDialogResult = System.Windows.Forms.DialogResult.OK Then
            ' The file length is written into the byte-count box in the base its Hex box selects,
            ' so 1000 bytes become "3E8" in hex. validateRdWr then range-checks the file size as
            ' the byte count.
            Dim bIsHex = checkBox_HexByteCount.Checked
            If IO.File.Exists(sFilename) Then
                Dim fi As New System.IO.FileInfo(sFilename)
                nBytesFromFile = CInt(fi.Length)
                sFilename_short = fi.Name
                Dim sFormat As String = ""
                If bIsHex Then
                    sFormat = "X"
                End If
                textBox_ByteCount.Text = nBytesFromFile.ToString(sFormat)
            Else
                sMsg += "file " & sFilename & " not found"
                bSuccess = False
            End If
        Else
            sMsg += "no file chosen"
            bSuccess = False
        End If

        validateRdWr(sMsg, sFcn, bSuccess)
        If bSuccess Then
            ' The buffer is sized from the file length, which is the same value validateRdWr just
            ' parsed from the byte-count box.
            ReDim pattern(nBytesFromFile - 1)

            Try
                ' Any exception while opening or reading the file is caught and reported as "not
                ' readable".
                Dim fs As IO.FileStream = IO.File.OpenRead(sFilename)
                fs.Read(pattern, 0, nBytesFromFile)
                fs.Close()
            Catch
                sMsg += "file " & sFilename & " was not readable"
                bSuccess = False
            End Try
        End If

        If bSuccess Then
            progressBar.Increment(1)
            Dim nError As UInt32 = Dk.Serial.writeKey(pattern, m_nByteCount, m_nStartAddress)
            progressBar.Increment(1)
            If nError = 0 Then
                sMsg += "wrote " + nBytesFromFile.ToString + " bytes from " + sFilename_short +
                " starting at address 0x" + m_nStartAddress.ToString("X08")
                progressPass()
            Else
                sMsg += Dk.Serial.decodeError(nError)
                progressFail()
            End If
        Else
            progressHide()
        End If
        transcribe(sMsg, True)
    End Sub

    Private Sub button_Read_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Read.Click
        Dim bSuccess As Boolean = True
        Dim sMsg As String = "Reading Dalvoza device: ", sFcn As String = "read"  'note:  sFcn allows access before Key reading
        Dim asciiDot As Byte() = System.Text.Encoding.ASCII.GetBytes(".")

        progressInit(3)
        validateRdWr(sMsg, sFcn, bSuccess)
        If bSuccess Then
            ' Buffer sized from the validated byte count.
            Dim pattern(m_nByteCount - 1) As Byte
            progressBar.Increment(1)
            Dim nError As UInt32 = Dk.Serial.readKey(pattern, m_nByteCount, m_nStartAddress)
            progressBar.Increment(1)

            ' A hex transcript goes through dispHexData. Otherwise zero bytes become '.' and the
            ' buffer is shown as one ASCII string. Either way the data is displayed before nError
            ' is examined.
            If checkBox_HexTranscript.Checked Then
                dispHexData(pattern, m_nByteCount, m_nStartAddress)
            Else
                For i As Integer = 0 To m_nByteCount - 1
                    If pattern(i) = 0 Then
                        pattern(i) = asciiDot(0)
                    End If
                Next
                transcribe(System.Text.Encoding.ASCII.GetString(pattern), True)
            End If
            progressBar.Increment(1)
            If nError = 0 Then
                sMsg += "succeeded"
                progressPass()
            Else
                sMsg += Dk.Serial.decodeError(nError)
                progressFail()
            End If
        Else
            progressHide()
        End If
        transcribe(sMsg, True)
    End Sub

    Private Sub button_Verify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Verify.Click
        Dim sMsg As String = "Verifying Dalvoza device data: ", sFcn As String = "verify", bSuccess As Boolean = True
        Dim data() As Byte

        progressInit(3)
        validateRdWr(sMsg, sFcn, bSuccess)
        ' Expected bytes follow the same pattern rules as button_Write_Click, so verifying with
        ' unchanged fields checks an earlier write.
        Dim pattern() As Byte = generatePattern(sMsg, bSuccess)
        If bSuccess Then
            ReDim data(m_nByteCount - 1)
            progressBar.Increment(1)
            Dim nError As UInt32 = Dk.Serial.readKey(data, m_nByteCount, m_nStartAddress)
            progressBar.Increment(1)

            If nError = 0 Then
                Dim bMatch As Boolean = True, i As Integer = 0 'this lets the error code have the first failing address
                For i = 0 To m_nByteCount - 1
                    If Not (data(i) = pattern(i)) Then
                        bMatch = False
                        Exit For
                    End If
                Next
                progressBar.Increment(1)
                If bMatch Then
                    sMsg += "matched expected pattern"
                    progressPass()
                Else
                    ' Example: start 0x100 with a mismatch at i = 3 reports address 0x00000103.
                    sMsg += "data " + data(i).ToString("X2") + " expected " + pattern(i).ToString("X2") + " at address 0x" + (i + m_nStartAddress).ToString("X08")
                    progressFail()
                End If
            Else
                sMsg += Dk.Serial.decodeError(nError)
                progressFail()
            End If
        Else
            progressHide()
        End If
        transcribe(sMsg, True)
    End Sub

    Private Sub button_WriteExtended_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_WriteExtended.Click
        ' The characters '0', '9', 'A' and 'F' are the inclusive bounds of the two accepted
        ' character ranges. e0 and e9 pick the digit bounds, eA and eF the letter bounds.
        Dim asciiHexRanges As Byte() = System.Text.Encoding.ASCII.GetBytes("09AF") 'define the allowed hex value ranges
        Dim LoNibbleLo As Byte = asciiHexRanges(e0), LoNibbleHi As Byte = asciiHexRanges(e9)
        Dim HiNibbleLo As Byte = asciiHexRanges(eA), HiNibbleHi As Byte = asciiHexRanges(eF)
        Dim bHexData As Boolean = checkBox_HexExtendedData.Checked 'remember the state of the Hex Data checkBox

        ' Parsed now, so the earlier byte count can be put back if the hex check fails.
        readDataFields() 'ByteCount is obtained from the ByteCount field
        Dim nByteCountSave As UInt32 = m_nByteCount

        Dim nAsciiData As Integer = textBox_ExtendedData.Text.Length, aExtendedData As Byte()
        If bHexData Then
            ' Hex text is upper-cased so lowercase digits pass the range test, and a null
            ' character is appended after it.
            aExtendedData = System.Text.Encoding.ASCII.GetBytes(textBox_ExtendedData.Text.ToUpper + vbNullChar)
        Else
            aExtendedData = System.Text.Encoding.ASCII.GetBytes(textBox_ExtendedData.Text)
        End If

        Dim sMsg As String = "Extended Write Dalvoza device: ", sFcn As String = "extended write", bSuccess As Boolean = True
        Dim sByteCountFmt As String = ""
        If checkBox_HexByteCount.Checked Then
            sByteCountFmt = "X"
        End If
        If bHexData Then 'Byte count set for "extended write" = number of bytes in the extended data string 
            ' Hex text counts half its characters rounded up, so "ABCDE" (5 characters) gives 3
            ' bytes. Plain text gives one byte per character. The count goes through the text box,
            ' so validateRdWr checks it like typed input.
            textBox_ByteCount.Text = ((nAsciiData + 1) \ 2).ToString(sByteCountFmt) 'count the null at the end
        Else
            textBox_ByteCount.Text = nAsciiData.ToString(sByteCountFmt) 'Byte count set for "extended write" = lengh of extended data string
        End If

        progressInit(2)
        validateRdWr(sMsg, sFcn, bSuccess) 'bSuccess => Is there a reader?  Is a key present?

        If bSuccess Then
            Dim nError As UInt32 = 0

            progressBar.Increment(1)
            If bHexData Then 'Hex data option was set
                Dim bIsHex As Boolean = True
                ' Only the typed characters are tested, not the appended null. A character fails
                ' when it is outside both 0-9 and A-F.
                For i As Integer = 0 To nAsciiData - 1
                    If ((aExtendedData(i) < LoNibbleLo) Or (aExtendedData(i) > LoNibbleHi)) And
                        ((aExtendedData(i) < HiNibbleLo) Or (aExtendedData(i) > HiNibbleHi)) Then
                        bIsHex = False
                        Exit For
                    End If
                Next
                If bIsHex Then
                    nError = Dk.Serial.writeHexKey(aExtendedData, m_nByteCount, m_nStartAddress)
                Else
                    sMsg += "not all data is hex: "
                    ' A failed hex check is reported with the bad-parameters code, and the
                    ' byte-count box gets back its earlier value.
                    nError = Dk.Def.DK_ERROR_BAD_PARAMETERS
                    textBox_ByteCount.Text = nByteCountSave.ToString(sByteCountFmt)
                End If
            Else
                nError = Dk.Serial.writeKey(aExtendedData, m_nByteCount, m_nStartAddress)
            End If
            progressBar.Increment(1)

            Dim sBytes As String = " bytes"
            If bHexData Then
                sBytes = " hex nibbles"
            End If
            If nError = 0 Then
                ' nAsciiData counts characters, so in hex mode this reports nibbles, not bytes.
                sMsg += "wrote " + nAsciiData.ToString() + sBytes + " from Extended Data starting at address 0x" + m_nStartAddress.ToString("X08")
                progressPass()
            Else
                sMsg += Dk.Serial.decodeError(nError)
                progressFail()
            End If
        Else    'Didn't pass reader/key checks
            progressHide()
        End If
        transcribe(sMsg, True)
    End Sub

    Private Sub button_SectorErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SectorErase.Click
        progressInit(2)

        ' Parsed as decimal; empty or non-numeric text is refused below.
        Dim nSectorNo As UInt32 = 0
        Dim bSectorNo As Boolean = UInt32.TryParse(textBox_SectorNo.Text, nSectorNo)     ' Do the "sector math and check limits before erase
        ' Example: with 4096-byte sectors, sector 2 runs from 8192 to 12287. It is erased only if
        ' 12287 is below m_Reader.m_nSizeBytes.
        Dim nSectorStartAddress As UInt32 = nSectorNo * m_Reader.m_nSectorSizeBytes
        Dim sMsg As String = "Sector " + nSectorNo.ToString + " starting at address " +
        nSectorStartAddress.ToString + " erasing " + m_Reader.m_nSectorSizeBytes.ToString + " bytes: "
        Dim nSectorEndAddress As UInt32 = nSectorStartAddress + m_Reader.m_nSectorSizeBytes - 1

        If Not bSectorNo Then
            progressHide()
            ' An invalid number replaces the whole message, including the address text built
            ' above.
            sMsg = "Invalid sector number: " + textBox_SectorNo.Text
        ElseIf nSectorEndAddress >= m_Reader.m_nSizeBytes Then
            progressHide()
            sMsg += "exceeded device address range"
        Else
            progressBar.Increment(1)
            Dim nError As UInt32 = Dk.Serial.eraseSector(nSectorStartAddress)
            progressBar.Increment(1)
            If (nError = 0) Then
                sMsg = sMsg + "succeeded"
                progressPass()
            Else
                sMsg = sMsg + Dk.Serial.decodeError(nError)
                progressFail()
            End If
        End If
        transcribe(sMsg, True)
    End Sub

    Private Sub button_BulkErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_BulkErase.Click
        progressInit(2)
        Dim sMsg As String = "Bulk Erase: "

        progressBar.Increment(1)
        ' The result code alone decides pass or fail here; no validateRdWr call precedes it.
        Dim nError As UInt32 = Dk.Serial.eraseKey()
        progressBar.Increment(1)
        If nError = 0 Then
            sMsg += "succeeded"
            progressPass()
        Else
            sMsg += Dk.Serial.decodeError(nError)
            progressFail()
        End If
        transcribe(sMsg, True)
    End Sub

    Private Sub button_ScreenErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ScreenErase.Click
        transcript.Clear()
        ' The header is written again after clearing, so the transcript always starts with the
        ' same line.
        transcribe("Transcript Window:", True)    'Special case for erase
        progressHide()
    End Sub

    ' Import the keycode list
    Private Sub readKeycodes()
        Dim xmlSettings As New XmlReaderSettings()
        xmlSettings.IgnoreWhitespace = True
        xmlSettings.IgnoreComments = True
        ' A relative name, so the file is looked up in the current working directory.
        Dim xmlRdr As XmlReader = XmlReader.Create("keycodes.xml", xmlSettings)

        m_keycodes = New List(Of Keytype)
        Dim curKeytype As Keytype = Nothing
        Dim curFamily As Family = Nothing
        Dim curProduct As Product = Nothing

        ' Each element attaches to the most recent parent: a family to the last keytype, a product
        ' to the last family. The file must therefore nest them in that order.
        While xmlRdr.Read()
            If xmlRdr.NodeType = XmlNodeType.Element Then
                Select Case xmlRdr.Name
                    Case "keycodes" 'do nothing
                    Case "keytype"
                        ' A keytype element without a name attribute is not added to m_keycodes.
                        If xmlRdr.MoveToAttribute("name") Then
                            curKeytype = New Keytype
                            curKeytype.sName = xmlRdr.Value
                            m_keycodes.Add(curKeytype)
                        End If
                    Case "family"
                        curFamily = New Family
                        If xmlRdr.MoveToAttribute("name") Then
                            curFamily.sName = xmlRdr.Value
                        End If
                        If xmlRdr.MoveToAttribute("shape") Then
                            curFamily.sShape = xmlRdr.Value
                        End If

                        If xmlRdr.MoveToAttribute("voltage") Then
                            curFamily.sVoltage = xmlRdr.Value
                        End If

                        curKeytype.addFamily(curFamily)

                    Case "product"
                        curProduct = New Product
                        If xmlRdr.MoveToAttribute("name") Then
                            curProduct.sName = xmlRdr.Value
                        End If

                        If xmlRdr.MoveToAttribute("code") Then
                            curProduct.sCode = xmlRdr.Value
                        End If

                        If xmlRdr.MoveToAttribute("released") Then
                            ' Only the exact lowercase text "true" marks a product released. A
                            ' missing attribute leaves bReleased as Product sets it.
                            If xmlRdr.Value = "true" Then
                                curProduct.bReleased = True
                            Else
                                curProduct.bReleased = False
                            End If
                        End If
                        curFamily.addProduct(curProduct)

                End Select

            End If
        End While
        xmlRdr.Close()
    End Sub

    Private Sub timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer.Tick
        If m_bInitializing Then
            ' Cleared before setConfig, so ticks that arrive while the modal dialog is open poll
            ' normally instead of opening a second dialog.
            m_bInitializing = False
            setConfig()
        Else
            readSystemState()
            updateGUI()
        End If
    End Sub

    Private Sub checkBox_BP2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBox_BP2.CheckedChanged
        ' Any change, from the user or from code, marks the boxes as edited. Code that sets the
        ' boxes resets this flag afterwards.
        m_bBPEditing = True
    End Sub

    Private Sub checkBox_BP1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBox_BP1.CheckedChanged
        m_bBPEditing = True
    End Sub

    Private Sub checkBox_BP0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBox_BP0.CheckedChanged
        m_bBPEditing = True
    End Sub

End Class
