using System.Linq;
using System.Text;
using Xunit;

namespace KeyLinkIIICsApp.Tests {
    /// <summary>
    /// The rules that the jobs rest on: code validation and decoding, and the data patterns and hex
    /// dump that MainForm builds.
    /// </summary>
    public class RuleTests {
        [Theory]
        [InlineData("IE3AQ", true)]
        [InlineData("SF5GK", true)]
        [InlineData("SF5GJ", false)]
        [InlineData("IE3AR", false)]
        [InlineData("IE3HA", false)]
        [InlineData("IE4AA", false)]
        [InlineData("IP3AA", false)]
        [InlineData("XE3AA", false)]
        [InlineData("IE3A", false)]
        public void ValidateChecksEveryCharacter(string code, bool valid) {
            Assert.Equal(valid, Reader.validate(code));
        }

        [Fact]
        public void SetVarsDecodesFlashSectorsAndProtectBits() {
            Reader r = new Reader();
            r.setVars("SF3GM", null);
            Assert.Equal(new uint[] { 524288, 16, 32768, 3, 256 }, new[] { r.m_nSizeBytes, r.m_nSectors, r.m_nSectorSizeBytes, r.m_nBpBitCount, r.m_nPageSize });
            r.m_nBlockProtect = 5;
            Assert.Equal("1 0 1", r.m_sBlockProtect);

            // An EEPROM code narrows the protect bits to two and drops the sectors.
            r.setVars("SE3DD", null);
            Assert.Equal(new uint[] { 1, 0, 1024 }, new[] { r.m_nBlockProtect, r.m_nSectorSizeBytes, r.m_nSizeBytes });
            Assert.Equal("0 1", r.m_sBlockProtect);
            Assert.False(r.m_bFlash);
        }

        [Fact]
        public void SetVarsTakesShapeFromProductAndIgnoresInvalidCode() {
            Family family = new Family { sShape = "Bar" };
            Product product = new Product();
            family.addProduct(product);
            Reader r = new Reader();
            r.setVars("ME5AA", product);
            Assert.Equal(Reader.eShapes.eBarShape, r.eShape);

            r.setVars("XX5AA", null);
            Assert.Equal("ME5AA", r.m_sConfig);
            Assert.Same(product, r.product);

            r.setVars("IE3AB", null);
            Assert.Equal(new[] { "I2C", "EEPROM" }, new[] { r.m_sFamilyType, r.m_sMemoryType });
            Assert.Equal(Reader.eShapes.eBarShape, r.eShape);
            Assert.Null(r.product);
        }

        [Theory]
        [InlineData("Plug Key", Reader.eShapes.ePlugShape)]
        [InlineData("Token", Reader.eShapes.eTokenShape)]
        [InlineData("Key", Reader.eShapes.eKeyShape)]
        [InlineData("Module", Reader.eShapes.eDevice)]
        public void ShapeWordPicksDevicePicture(string shape, Reader.eShapes expected) {
            Family family = new Family { sShape = shape };
            Product product = new Product();
            family.addProduct(product);
            Reader r = new Reader();
            r.setVars("SE3DD", product);
            Assert.Equal(expected, r.eShape);
        }

        [Fact]
        public void HexPatternWritesBigEndianBytes() {
            using (Driver d = new Driver(Driver.Pick("SE3DD"))) {
                d.Check("checkBox_HexDataPattern", true);
                d.SetText("textBox_ByteCount", "5");
                d.SetText("textBox_DataPattern", "ABC");
                d.Click("button_Write");
                Assert.Equal(new byte[] { 0x0A, 0xBC, 0x0A, 0xBC, 0x0A }, Driver.KeyBytes(0, 5));
                d.SetText("textBox_DataPattern", "FFFFFFFE");
                d.Click("button_Write");
                Assert.Equal(new byte[] { 0xFF, 0xFF, 0xFF, 0xFE, 0xFF }, Driver.KeyBytes(0, 5));
            }
        }

        [Theory]
        [InlineData("IE3AB", 2, 5, "02040")]
        [InlineData("SE3DD", 8, 10, "0008000C00")]
        [InlineData("SF3GK", 16, 8, "00001000")]
        public void EmptyPatternWritesAddresses(string code, uint start, uint count, string expected) {
            using (Driver d = new Driver(Driver.Pick(code))) {
                d.SetText("textBox_StartAddress", start.ToString());
                d.SetText("textBox_ByteCount", count.ToString());
                d.SetText("textBox_DataPattern", "");
                d.Click("button_Write");
                Assert.Equal(expected, Encoding.ASCII.GetString(Driver.KeyBytes(start, count)));
            }
        }

        [Fact]
        public void HexDumpSplitsAddressAndPadsShortLine() {
            using (Driver d = new Driver(Driver.Pick("SF3GK"))) {
                Dk.Serial.writeKey(Encoding.ASCII.GetBytes("ABCDEFGH\0~\x7f abcdefgh"), 20, 0xFFF8);
                d.Check("checkBox_HexStartAddress", true);
                d.SetText("textBox_StartAddress", "FFF8");
                d.SetText("textBox_ByteCount", "20");
                d.Click("button_Read");
                string[] lines = d.Lines();
                Assert.Equal(new[] { "0000 FFF8:41 42 43 44 45 46 47 48  00 7E 7F 20 61 62 63 64  ABCDEFGH.~. abcd",
                                     "0001 0008:65 66 67 68" + new string(' ', 39) + "efgh" + new string(' ', 12) },
                             lines.Skip(lines.Length - 3).Take(2));
            }
        }
    }
}
