Imports System.IO
Imports System.Text

''' <summary>
''' One test a job of JOBS.md, through MainForm as the program starts it, against the reader
''' stand-in.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Back colour that the status panel gives a label when the key is present; the first J5 test
    ''' checks it on the size label.
    ''' </summary>
    Private Shared ReadOnly Green As Color = Color.FromArgb(227, 255, 228)
    ''' <summary>
    ''' Back colour of the key label once the key reads as absent.
    ''' </summary>
    Private Shared ReadOnly Pink As Color = Color.FromArgb(255, 227, 231)

    ''' <summary>
    ''' The single answer records the title of the dialog that the form opens on start, then cancels
    ''' it. One tick lets the form's poll set its caption, and closing the form must leave it
    ''' disposed.
    ''' </summary>
    <Fact>
    Public Sub J1_StartOpensConfigDialogPollsAndCloses()
        Dim dialogTitle As String = ""
        Using d As New Driver(Sub(f)
                                  dialogTitle = f.Text
                                  Driver.Press("button_Cancel")(f)
                              End Sub)
            d.Tick()
            Assert.Equal("Configure Programmer", dialogTitle)
            Assert.Equal("Series III Programmer Sample VB App - Connected", d.Main.Text)
            Assert.Equal("Transcript Window:", d.Lines()(0))
            d.Main.Close()
            Assert.True(d.Main.IsDisposed)
        End Using
    End Sub

    ''' <summary>
    ''' The first answer reads the dialog's tree and detail labels before pressing OK. The second
    ''' answer takes the Flash reminder that follows a Flash code. Each product line pads its name
    ''' to 32 characters before the bracketed code, and Driver.Choose finds a product by that
    ''' suffix.
    ''' </summary>
    <Fact>
    Public Sub J2_SetConfigFromListWritesSelectedProduct()
        Dim tree As New List(Of String), labels As New List(Of String), reminder As String = ""
        Using d As New Driver(Sub(f)
                                  For Each root As TreeNode In Driver.Ctl(Of TreeView)(f, "treeView").Nodes
                                      tree.Add(root.Text)
                                      For Each node As TreeNode In root.Nodes
                                          tree.Add(node.Text)
                                      Next
                                  Next
                                  Driver.Choose(f, "SF3GK")
                                  For Each name As String In {"label_Type", "label_Product", "label_Shape", "label_Voltage", "textBox_Code"}
                                      labels.Add(Driver.Ctl(Of Control)(f, name).Text)
                                  Next
                                  Driver.Press("button_OK")(f)
                              End Sub,
                              Sub(f)
                                  reminder = f.Text
                                  Driver.Accept(f)
                              End Sub)
            ' Each root shows the type with its families in brackets, and that type's products
            ' follow beneath it in order.
            Assert.Equal({"I2C (P24, T24)", "P24 02".PadRight(32) & "(IE3AB)", "T24 ID".PadRight(32) & "(IS5CC)",
                          "Microwire (B93)", "B93 46".PadRight(32) & "(ME5AA)",
                          "SPI (K25, M25)", "K25 080".PadRight(32) & "(SE3DD)", "K25 F10".PadRight(32) & "(SF3GK)",
                          "M25 F40".PadRight(32) & "(SF3GM)"}, tree)
            Assert.Equal({"SPI", "K25 F10", "Key", "3.3 volts", "SF3GK"}, labels)
            Assert.Equal("Please Note:", reminder)
            ' Skip(1) drops the fixed header line; the erase reminder is logged after the success
            ' line.
            Assert.Equal({"Selected configuration:", "     Type:     SPI", "     Product:  K25 F10",
                          "     Shape:    Key", "     Voltage:  3.3 volts", "     Code:     SF3GK",
                          "Success writing new configuration: SF3GK",
                          "Remember to erase your Serial Flash device before re-writing."}, d.Lines().Skip(1))
            ' The status labels change only when the form polls, so a tick must come before they
            ' are read.
            d.Tick()
            Assert.Equal("Config Code: SF3GK", d.Text("label_Config"))
            Assert.Equal("Memory: Flash", d.Text("label_Memory"))
            ' m_Reader is private, so reflection fetches it to check that the product's Key shape
            ' reached the reader.
            Dim reader As Reader = CType(GetType(MainForm).GetField("m_Reader", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d.Main), Reader)
            Assert.Equal(Reader.eShapes.eKeyShape, reader.eShape)
        End Using
    End Sub

    ''' <summary>
    ''' A typed code takes the same OK path as a tree choice. An invalid typed code is only logged,
    ''' and the next poll still reports the earlier code ME5AA.
    ''' </summary>
    <Fact>
    Public Sub J3_SetConfigByTypedCode()
        Using d As New Driver(Driver.Type("ME5AA"))
            Assert.Equal({"Transcript Window:", "Success writing new configuration: ME5AA"}, d.Lines())
            d.Click("button_Configure", Driver.Type("XX5AA"))
            Assert.Equal("Invalid proposed configuration: XX5AA", d.LastLine())
            d.Tick()
            Assert.Equal("Config Code: ME5AA", d.Text("label_Config"))
        End Using
    End Sub

    <Fact>
    Public Sub J4_ListKeycodes()
        ' The list uses the same entries as the dialog's tree, but indents each product by two
        ' spaces before padding it to 32.
        Using d As New Driver(Driver.Press("button_ListKeycodes"))
            Assert.Equal({"Transcript Window:", "Keycode List:", "I2C (P24, T24)", "  P24 02".PadRight(32) & "(IE3AB)",
                          "  T24 ID".PadRight(32) & "(IS5CC)", "Microwire (B93)", "  B93 46".PadRight(32) & "(ME5AA)",
                          "SPI (K25, M25)", "  K25 080".PadRight(32) & "(SE3DD)", "  K25 F10".PadRight(32) & "(SF3GK)",
                          "  M25 F40".PadRight(32) & "(SF3GM)", "Keycode List complete"}, d.Lines())
        End Using
    End Sub

    ''' <summary>
    ''' Block protect value 2 is written to the key before the form starts. SE3DD keeps two bits, so
    ''' the panel shows them highest first as 1 0.
    ''' </summary>
    <Fact>
    Public Sub J5_StatusPanelFollowsKeyAndCode()
        Dk.Serial.writeBlockProtect(2)
        Using d As New Driver(Driver.Pick("SE3DD"))
            d.Tick()
            ' The version labels are checked only by prefix.
            Assert.StartsWith("DLL Version STUB 1.0", d.Text("label_DLLVersion"))
            Assert.StartsWith("Firmware STUB FW 1.0", d.Text("textBox_FwVersion"))
            Assert.Equal({"Config Code: SE3DD", "Key Present", "Block Prot: 1 0 ", "Elec Sig: 0x13", "Serial No: none",
                          "Family: SPI", "Memory: EEPROM", "Voltage: 3 volts", "Page Size: 32 bytes", "1024 bytes"},
                         {d.Text("label_Config"), d.Text("label_Key"), d.Text("label_BlockProt"), d.Text("label_ElecSig"),
                          d.Text("label_SerialNo"), d.Text("label_Family"), d.Text("label_Memory"), d.Text("label_Voltage"),
                          d.Text("label_PageSize"), d.Text("label_SizeBytes")})
            Assert.Equal(Green, Driver.Ctl(Of Label)(d.Main, "label_SizeBytes").BackColor)

            ' A unique-ID code set while the key stays in reads the key's serial number and size.
            d.Click("button_Configure", Driver.Pick("IS5CC"))
            ' After the switch to the unique-ID code, the tick reads the serial number from the
            ' key. Block protect then reads none, and the page size and total size follow the new
            ' code.
            d.Tick()
            Assert.Equal({"Serial No: 53 54 55 42 00 01", "Block Prot: none", "Memory: EEPROM Unique ID", "Page Size: 16 bytes", "512 bytes"},
                         {d.Text("label_SerialNo"), d.Text("label_BlockProt"), d.Text("label_Memory"), d.Text("label_PageSize"), d.Text("label_SizeBytes")})
        End Using
    End Sub

    ''' <summary>
    ''' DKESTUB_NO_KEY is set only after the form has started with the key present, so the tick sees
    ''' the key vanish. Driver.Dispose clears the variable for later tests.
    ''' </summary>
    <Fact>
    Public Sub J5_KeyAbsentTurnsPanelPinkAndStopsWrites()
        Using d As New Driver(Driver.Pick("SE3DD"))
            Environment.SetEnvironmentVariable("DKESTUB_NO_KEY", "1")
            d.Tick()
            Assert.Equal("Key Absent", d.Text("label_Key"))
            Assert.Equal("Elec Sig: none", d.Text("label_ElecSig"))
            Assert.Equal(Pink, Driver.Ctl(Of Label)(d.Main, "label_Key").BackColor)
            ' With the key absent, the write is refused with a key-not-inserted line instead of a
            ' result.
            d.Click("button_Write")
            Assert.Equal("Writing Dalvoza device: Key not inserted", d.LastLine())
        End Using
    End Sub

    ''' <summary>
    ''' Pattern text is repeated and cut to the byte count: AB over 5 bytes from address 16 gives
    ''' ABABA, which is read back from the key directly.
    ''' </summary>
    <Fact>
    Public Sub J6_WriteRepeatsTextPattern()
        Using d As New Driver(Driver.Pick("SE3DD"))
            d.SetText("textBox_StartAddress", "16")
            d.SetText("textBox_ByteCount", "5")
            d.SetText("textBox_DataPattern", "AB")
            d.Click("button_Write")
            Assert.Equal("Writing Dalvoza device: succeeded", d.LastLine())
            Assert.Equal("ABABA", Encoding.ASCII.GetString(Driver.KeyBytes(16, 5)))
        End Using
    End Sub

    ''' <summary>
    ''' Each bad field is tried in turn and must be refused with its own message: a zero count, 25
    ''' bytes from 1000 overrunning the 1024-byte SE3DD, nine hex digits against the limit of eight,
    ''' a non-hex digit, and an empty start address.
    ''' </summary>
    <Fact>
    Public Sub J6_WriteRefusesBadFields()
        Using d As New Driver(Driver.Pick("SE3DD"))
            d.SetText("textBox_ByteCount", "0")
            d.Click("button_Write")
            Assert.Equal("Writing Dalvoza device: No bytes requested", d.LastLine())

            d.SetText("textBox_StartAddress", "1000")
            d.SetText("textBox_ByteCount", "25")
            d.Click("button_Write")
            Assert.Equal("Writing Dalvoza device: Can't write 25 bytes starting at byte 1000 of device with size of only 1024 bytes", d.LastLine())

            d.SetText("textBox_StartAddress", "0")
            d.Check("checkBox_HexDataPattern", True)
            d.SetText("textBox_DataPattern", "123456789")
            d.Click("button_Write")
            Assert.Equal("Writing Dalvoza device: Too many Hex pattern bytes (8 maximum)", d.LastLine())
            d.SetText("textBox_DataPattern", "12G4")
            d.Click("button_Write")
            Assert.Equal("Writing Dalvoza device: not all data is hex", d.LastLine())
            d.SetText("textBox_StartAddress", "")
            d.Click("button_Write")
            Assert.Equal("Writing Dalvoza device: Invalid Start Address or Number of Bytes", d.LastLine())

            ' Microwire codes take only even start addresses, so start address 1 is refused after
            ' the switch to ME5AA.
            d.Click("button_Configure", Driver.Pick("ME5AA"))
            d.SetText("textBox_StartAddress", "1")
            d.Click("button_Write")
            Assert.Equal("Writing Dalvoza device: Microwire is addressed with even addresses", d.LastLine())
        End Using
    End Sub

    ''' <summary>
    ''' Nine bytes are written with a NUL in the middle. Text mode prints the NUL as a dot. Hex mode
    ''' prints a header line and one dump line, with an extra space after the eighth byte.
    ''' </summary>
    <Fact>
    Public Sub J7_ReadShowsTextOrHexDump()
        Using d As New Driver(Driver.Pick("SE3DD"))
            Dk.Serial.writeKey(Encoding.ASCII.GetBytes("Hi" & vbNullChar & "there!"), 9, 0)
            d.SetText("textBox_ByteCount", "9")
            d.Check("checkBox_HexTranscript", False)
            d.Click("button_Read")
            Assert.Equal({"Hi.there!", "Reading Dalvoza device: succeeded"}, d.Lines().Skip(d.Lines().Length - 2))

            d.Check("checkBox_HexTranscript", True)
            d.Click("button_Read")
            ' Nine bytes fill nine of the sixteen hex slots. 23 spaces pad the rest of the hex
            ' area, and 7 spaces pad the ASCII column to sixteen characters.
            Assert.Equal({"==ADDR=== ===================== HEX ======================  == ASCII DATA ==",
                          "0000 0000:48 69 00 74 68 65 72 65  21" & Space(23) & "Hi.there!" & Space(7),
                          "Reading Dalvoza device: succeeded"}, d.Lines().Skip(d.Lines().Length - 3))
        End Using
    End Sub

    ''' <summary>
    ''' Verify compares the key with the pattern that the current fields describe, so right after an
    ''' 8-byte write it matches. Once address 5 is overwritten with 0, Verify reports that mismatch,
    ''' with the address in eight hex digits.
    ''' </summary>
    <Fact>
    Public Sub J8_VerifyComparesKeyWithPattern()
        Using d As New Driver(Driver.Pick("SE3DD"))
            d.SetText("textBox_ByteCount", "8")
            d.Click("button_Write")
            d.Click("button_Verify")
            Assert.Equal("Verifying Dalvoza device data: matched expected pattern", d.LastLine())
            Dk.Serial.writeKey({0}, 1, 5)
            d.Click("button_Verify")
            Assert.Equal("Verifying Dalvoza device data: data 00 expected 46 at address 0x00000005", d.LastLine())
        End Using
    End Sub

    ''' <summary>
    ''' 256 bytes of the four-byte pattern from address 0 end at 255, so bytes 248 to 255 hold two
    ''' whole repeats. 257 bytes exceed the 256-byte page, and an EEPROM code disables the button.
    ''' </summary>
    <Fact>
    Public Sub J9_PageWriteForSpiFlashUpToOnePage()
        Using d As New Driver(Driver.Pick("SF3GK"))
            d.SetText("textBox_ByteCount", "256")
            d.SetText("textBox_DataPattern", "page")
            d.Click("button_PageWrite")
            Assert.Equal("Page Write Dalvoza device: succeeded", d.LastLine())
            Assert.Equal("pagepage", Encoding.ASCII.GetString(Driver.KeyBytes(248, 8)))
            d.SetText("textBox_ByteCount", "257")
            d.Click("button_PageWrite")
            Assert.Equal("Page Write Dalvoza device: 257 bytes requested - try 256 or less", d.LastLine())

            d.Click("button_Configure", Driver.Pick("SE3DD"))
            Assert.False(Driver.Ctl(Of Button)(d.Main, "button_PageWrite").Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' The open-file answer types the temporary file's path and presses Open. The file's 11 bytes
    ''' land at start 32, logged as 0x00000020. Closing the dialog instead must log no file chosen
    ''' and leave the key unchanged, as the four bytes written just before show.
    ''' </summary>
    <Fact>
    Public Sub J10_FileWriteCopiesChosenFile()
        Dim path As String = IO.Path.GetTempFileName()
        File.WriteAllText(path, "from a file")
        Using d As New Driver(Driver.Pick("SE3DD"))
            d.SetText("textBox_StartAddress", "32")
            d.Click("button_FileWrite", Driver.OpenFile(path))
            Assert.Equal("File Write Dalvoza device: wrote 11 bytes from " & IO.Path.GetFileName(path) & " starting at address 0x00000020", d.LastLine())
            Assert.Equal("from a file", Encoding.ASCII.GetString(Driver.KeyBytes(32, 11)))
            Dk.Serial.writeKey(Encoding.ASCII.GetBytes("kept"), 4, 32)
            d.Click("button_FileWrite", Sub(f) f.Close())
            Assert.Equal("File Write Dalvoza device: no file chosen", d.LastLine())
            Assert.Equal("kept", Encoding.ASCII.GetString(Driver.KeyBytes(32, 4)))
        End Using
        ' The temporary file is deleted only after the form has closed.
        File.Delete(path)
    End Sub

    ''' <summary>
    ''' Text mode writes the characters as bytes from start 64, logged as 0x40. Hex mode accepts
    ''' mixed case and counts nibbles, so 0a1B2 gives bytes 0A and 1B; the fifth nibble is left
    ''' unchecked.
    ''' </summary>
    <Fact>
    Public Sub J11_WriteExtendedDataAsTextOrHex()
        Using d As New Driver(Driver.Pick("SE3DD"))
            d.SetText("textBox_StartAddress", "64")
            d.SetText("textBox_ExtendedData", "Hello")
            d.Click("button_WriteExtended")
            Assert.Equal("Extended Write Dalvoza device: wrote 5 bytes from Extended Data starting at address 0x00000040", d.LastLine())
            Assert.Equal("Hello", Encoding.ASCII.GetString(Driver.KeyBytes(64, 5)))

            d.Check("checkBox_HexExtendedData", True)
            d.SetText("textBox_ExtendedData", "0a1B2")
            d.Click("button_WriteExtended")
            Assert.Equal("Extended Write Dalvoza device: wrote 5 hex nibbles from Extended Data starting at address 0x00000040", d.LastLine())
            Assert.Equal(New Byte() {&HA, &H1B}, Driver.KeyBytes(64, 2))

            d.SetText("textBox_ExtendedData", "12G4")
            d.Click("button_WriteExtended")
            ' A non-hex digit is refused, with the driver's error text appended to the line.
            Assert.Equal("Extended Write Dalvoza device: not all data is hex: Error: Bad parameters", d.LastLine())
            ' The Byte Count field reads 3 here, which is five nibbles rounded up to whole bytes.
            Assert.Equal("3", d.Text("textBox_ByteCount"))
        End Using
    End Sub

    ''' <summary>
    ''' The eight bytes straddle the boundary at 32768: the four below it are kept, and the four
    ''' inside sector 1 read as FF after the erase. Sector 4 would start at 4 x 32768 = 131072, past
    ''' SF3GK's range. An empty sector field is refused with its text echoed.
    ''' </summary>
    <Fact>
    Public Sub J12_SectorEraseClearsOneSector()
        Using d As New Driver(Driver.Pick("SF3GK"))
            Dk.Serial.writeKey(Encoding.ASCII.GetBytes("keepgone"), 8, 32764)
            d.SetText("textBox_SectorNo", "1")
            d.Click("button_SectorErase")
            Assert.Equal("Sector 1 starting at address 32768 erasing 32768 bytes: succeeded", d.LastLine())
            Assert.Equal(New Byte() {&H6B, &H65, &H65, &H70, &HFF, &HFF, &HFF, &HFF}, Driver.KeyBytes(32764, 8))
            d.SetText("textBox_SectorNo", "4")
            d.Click("button_SectorErase")
            Assert.Equal("Sector 4 starting at address 131072 erasing 32768 bytes: exceeded device address range", d.LastLine())
            d.SetText("textBox_SectorNo", "")
            d.Click("button_SectorErase")
            Assert.Equal("Invalid sector number: ", d.LastLine())
        End Using
    End Sub

    ''' <summary>
    ''' Bulk erase leaves bytes reading FF, checked where data was written at address 100.
    ''' </summary>
    <Fact>
    Public Sub J13_BulkEraseClearsKey()
        Using d As New Driver(Driver.Pick("SE3DD"))
            Dk.Serial.writeKey(Encoding.ASCII.GetBytes("data"), 4, 100)
            d.Click("button_BulkErase")
            Assert.Equal("Bulk Erase: succeeded", d.LastLine())
            Assert.Equal(New Byte() {&HFF, &HFF, &HFF, &HFF}, Driver.KeyBytes(100, 4))
        End Using
    End Sub

    ''' <summary>
    ''' Bits are listed BP2 first, so checking BP2 and BP0 writes 1 0 1. Clearing two boxes and then
    ''' reading sets them again from the key. Later, a value written outside the form reaches the
    ''' transcript, the label and, after a tick, the boxes.
    ''' </summary>
    <Fact>
    Public Sub J14_BlockProtectBitsWriteAndRead()
        Using d As New Driver(Driver.Pick("SF3GM"))
            d.Check("checkBox_BP2", True)
            d.Check("checkBox_BP1", False)
            d.Check("checkBox_BP0", True)
            d.Click("button_WriteBP")
            Assert.Equal("Writing Block Protect Bits: success writing value: 1 0 1 ", d.LastLine())
            d.Check("checkBox_BP2", False)
            d.Check("checkBox_BP0", False)
            d.Click("button_ReadBP")
            Assert.Equal({True, False, True}, {d.Checked("checkBox_BP2"), d.Checked("checkBox_BP1"), d.Checked("checkBox_BP0")})
            ' Bits changed elsewhere are shown, and kept by the next poll.
            Dk.Serial.writeBlockProtect(2)
            d.Click("button_ReadBP")
            Assert.Equal({"Reading Block Protect Bits: 0 1 0 ", "Block Prot: 0 1 0 "}, {d.LastLine(), d.Text("label_BlockProt")})
            d.Tick()
            Assert.Equal({False, True, False}, {d.Checked("checkBox_BP2"), d.Checked("checkBox_BP1"), d.Checked("checkBox_BP0")})
        End Using

        ' Until the first poll greys the group out, a non-SPI code can still ask.
        Dk.Serial.writeConfig("ME5AA")
        ' The dialog is cancelled, so the form starts on the ME5AA code written to the key just
        ' before, and no poll has run yet.
        Using d As New Driver(Driver.Press("button_Cancel"))
            d.Click("button_ReadBP")
            Assert.Equal("Reading Block Protect Bits: Not SPI device", d.LastLine())
        End Using
    End Sub

    ''' <summary>
    ''' Reset reopens communication with the reader, and only its success line is checked.
    ''' </summary>
    <Fact>
    Public Sub J15_ResetReopensReader()
        Using d As New Driver(Driver.Pick("SE3DD"))
            d.Click("button_Reset")
            Assert.Equal("Reset communications with Reader: Success", d.LastLine())
        End Using
    End Sub

    ''' <summary>
    ''' Clearing removes everything but the fixed header line, here after the keycode list has
    ''' filled the transcript.
    ''' </summary>
    <Fact>
    Public Sub J16_TranscriptButtonClears()
        Using d As New Driver(Driver.Press("button_ListKeycodes"))
            d.Click("button_ScreenErase")
            Assert.Equal({"Transcript Window:"}, d.Lines())
        End Using
    End Sub

    ''' <summary>
    ''' Ticking a hex box converts decimal text, so 4660 becomes 1234 and unticking turns it back.
    ''' An empty count becomes 0, and emptying the pattern relabels its field as Address Pattern.
    ''' </summary>
    <Fact>
    Public Sub J17_DataFieldsConvertAndRelabel()
        Using d As New Driver(Driver.Pick("SE3DD"))
            d.SetText("textBox_StartAddress", "4660")
            d.Check("checkBox_HexStartAddress", True)
            Assert.Equal("1234", d.Text("textBox_StartAddress"))
            d.Check("checkBox_HexStartAddress", False)
            Assert.Equal("4660", d.Text("textBox_StartAddress"))
            ' Text that is not a decimal number stays as typed.
            d.SetText("textBox_StartAddress", "FF")
            d.Check("checkBox_HexStartAddress", True)
            Assert.Equal("FF", d.Text("textBox_StartAddress"))
            d.SetText("textBox_ByteCount", "")
            d.Check("checkBox_HexByteCount", True)
            Assert.Equal("0", d.Text("textBox_ByteCount"))
            d.SetText("textBox_DataPattern", "")
            Assert.Equal("Address Pattern", d.Text("label_DataPattern"))
            d.SetText("textBox_DataPattern", "x")
            Assert.Equal("Data Pattern", d.Text("label_DataPattern"))
        End Using
    End Sub
End Class
