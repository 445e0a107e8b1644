Imports System.Text

''' <summary>
''' The rules that the jobs rest on: code validation and decoding, the key type header, the driver's
''' error text and key size, and the data patterns and hex dump that MainForm builds.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' The false cases put a wrong character in each of the five positions in turn, or leave one
    ''' character out, so every position is checked.
    ''' </summary>
    <Theory>
    <InlineData("IE3AQ", True)>
    <InlineData("SF5GK", True)>
    <InlineData("SF5GJ", False)>
    <InlineData("IE3AR", False)>
    <InlineData("IE3HA", False)>
    <InlineData("IE4AA", False)>
    <InlineData("IP3AA", False)>
    <InlineData("XE3AA", False)>
    <InlineData("IE3A", False)>
    Public Sub ValidateChecksEveryCharacter(code As String, valid As Boolean)
        Assert.Equal(valid, Reader.validate(code))
    End Sub

    ''' <summary>
    ''' SF3GM decodes to 16 sectors of 32768 bytes, 524288 in all, with 3 protect bits and 256-byte
    ''' pages. Value 5 is binary 101, listed highest bit first.
    ''' </summary>
    <Fact>
    Public Sub SetVarsDecodesFlashSectorsAndProtectBits()
        Dim r As New Reader()
        r.setVars("SF3GM", Nothing)
        Assert.Equal({524288UI, 16UI, 32768UI, 3UI, 256UI}, {r.m_nSizeBytes, r.m_nSectors, r.m_nSectorSizeBytes, r.m_nBpBitCount, r.m_nPageSize})
        r.m_nBlockProtect = 5
        Assert.Equal("1 0 1 ", r.m_sBlockProtect)

        ' An EEPROM code narrows the protect bits to two and drops the sectors.
        r.setVars("SE3DD", Nothing)
        ' 5 narrowed to two bits is binary 01, so the value reads 1.
        Assert.Equal({1UI, 0UI, 1024UI}, {r.m_nBlockProtect, r.m_nSectorSizeBytes, r.m_nSizeBytes})
        Assert.Equal("0 1 ", r.m_sBlockProtect)
        Assert.False(r.m_bFlash)
    End Sub

    ''' <summary>
    ''' A product's family shape sets the picture. An invalid code changes nothing, and a valid code
    ''' with no product clears the product but keeps the last shape.
    ''' </summary>
    <Fact>
    Public Sub SetVarsTakesShapeFromProductAndIgnoresInvalidCode()
        Dim family As New Family With {.sShape = "Bar"}
        Dim product As New Product()
        family.addProduct(product)
        Dim r As New Reader()
        r.setVars("ME5AA", product)
        Assert.Equal(Reader.eShapes.eBarShape, r.eShape)

        r.setVars("XX5AA", Nothing)
        Assert.Equal("ME5AA", r.m_sConfig)
        Assert.Same(product, r.product)

        r.setVars("IE3AB", Nothing)
        Assert.Equal({"I2C", "EEPROM"}, {r.m_sFamilyType, r.m_sMemoryType})
        Assert.Equal(Reader.eShapes.eBarShape, r.eShape)
        Assert.Null(r.product)
    End Sub

    ''' <summary>
    ''' Each family shape word maps to one picture, and Module gives the plain device picture.
    ''' </summary>
    <Theory>
    <InlineData("Plug Key", Reader.eShapes.ePlugShape)>
    <InlineData("Token", Reader.eShapes.eTokenShape)>
    <InlineData("Key", Reader.eShapes.eKeyShape)>
    <InlineData("Module", Reader.eShapes.eDevice)>
    Public Sub ShapeWordPicksDevicePicture(shape As String, expected As Reader.eShapes)
        Dim family As New Family With {.sShape = shape}
        Dim product As New Product()
        family.addProduct(product)
        Dim r As New Reader()
        r.setVars("SE3DD", product)
        Assert.Equal(expected, r.eShape)
    End Sub

    ''' <summary>
    ''' The header is the key type's name, then its family names in brackets, separated by commas in
    ''' the order they were added.
    ''' </summary>
    <Fact>
    Public Sub HeaderListsFamilies()
        Dim keytype As New Keytype With {.sName = "T"}
        keytype.addFamily(New Family With {.sName = "A"})
        keytype.addFamily(New Family With {.sName = "B"})
        Assert.Equal("T (A, B)", keytype.getHeader())
    End Sub

    <Fact>
    Public Sub DecodeErrorNamesUnknownCodes()
        Assert.Equal("Unknown error code: 99", Dk.Serial.decodeError(99))
    End Sub

    ''' <summary>
    ''' No Driver is used here, so Finally must clear the variable itself. Without a key, the size
    ''' reads 0 and the error is set to 7.
    ''' </summary>
    <Fact>
    Public Sub KeySizeIsZeroWithoutKey()
        Dim nError As UInteger
        Environment.SetEnvironmentVariable("DKESTUB_NO_KEY", "1")
        Try
            Assert.Equal(0UI, Dk.Serial.readKeySize(nError))
            Assert.Equal(7UI, nError)
        Finally
            Environment.SetEnvironmentVariable("DKESTUB_NO_KEY", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Hex digits are packed big-endian into whole bytes, and an odd count gains a leading zero, so
    ''' ABC repeats as 0A BC over 5 bytes. FFFFFFFE starts again from FF once its four bytes run
    ''' out.
    ''' </summary>
    <Fact>
    Public Sub HexPatternWritesBigEndianBytes()
        Using d As New Driver(Driver.Pick("SE3DD"))
            d.Check("checkBox_HexDataPattern", True)
            d.SetText("textBox_ByteCount", "5")
            d.SetText("textBox_DataPattern", "ABC")
            d.Click("button_Write")
            Assert.Equal(New Byte() {&HA, &HBC, &HA, &HBC, &HA}, Driver.KeyBytes(0, 5))
            d.SetText("textBox_DataPattern", "FFFFFFFE")
            d.Click("button_Write")
            Assert.Equal(New Byte() {&HFF, &HFF, &HFF, &HFE, &HFF}, Driver.KeyBytes(0, 5))
        End Using
    End Sub

    ''' <summary>
    ''' With an empty pattern, each case gives a code, a start and a count, and the ASCII text the
    ''' key must then hold, cut to the count. The layout differs by code.
    ''' </summary>
    <Theory>
    <InlineData("IE3AB", 2, 5, "02040")>
    <InlineData("SE3DD", 8, 10, "0008000C00")>
    <InlineData("SF3GK", 16, 8, "00001000")>
    Public Sub EmptyPatternWritesAddresses(code As String, start As Integer, count As Integer, expected As String)
        Using d As New Driver(Driver.Pick(code))
            d.SetText("textBox_StartAddress", start.ToString())
            d.SetText("textBox_ByteCount", count.ToString())
            d.SetText("textBox_DataPattern", "")
            d.Click("button_Write")
            Assert.Equal(expected, Encoding.ASCII.GetString(Driver.KeyBytes(CUInt(start), CUInt(count))))
        End Using
    End Sub

    ''' <summary>
    ''' Twenty bytes from FFF8 run past 0x10000, so the second line starts at 0x10008, shown as two
    ''' four-digit groups. 00 and 7F print as dots while tilde and space stay, and the four-byte
    ''' second line is padded to full width.
    ''' </summary>
    <Fact>
    Public Sub HexDumpSplitsAddressAndPadsShortLine()
        Using d As New Driver(Driver.Pick("SF3GK"))
            Dk.Serial.writeKey(Encoding.ASCII.GetBytes("ABCDEFGH" & vbNullChar & "~" & ChrW(127) & " abcdefgh"), 20, &HFFF8UI)
            d.Check("checkBox_HexStartAddress", True)
            d.SetText("textBox_StartAddress", "FFF8")
            d.SetText("textBox_ByteCount", "20")
            d.Click("button_Read")
            Assert.Equal({"0000 FFF8:41 42 43 44 45 46 47 48  00 7E 7F 20 61 62 63 64  ABCDEFGH.~. abcd",
                          "0001 0008:65 66 67 68" & Space(39) & "efgh" & Space(12)}, d.Lines().Skip(d.Lines().Length - 3).Take(2))
        End Using
    End Sub
End Class
