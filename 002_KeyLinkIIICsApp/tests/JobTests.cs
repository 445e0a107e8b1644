using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Windows.Forms;
using Xunit;

namespace KeyLinkIIICsApp.Tests {
    /// <summary>
    /// One test a job of JOBS.md, through MainForm as Program.Main starts it, against the reader
    /// stand-in.
    /// </summary>
    public class JobTests {
        private static readonly Color Green = Color.FromArgb(227, 255, 228);
        private static readonly Color Pink = Color.FromArgb(255, 227, 231);

        private static string[] Tail(Driver d, int n) {
            string[] lines = d.Lines();
            return lines.Skip(lines.Length - n).ToArray();
        }

        [Fact]
        public void J1_StartOpensConfigDialogPollsAndCloses() {
            string dialogTitle = "";
            using (Driver d = new Driver(f => { dialogTitle = f.Text; Driver.Press("button_Cancel")(f); })) {
                d.Tick();
                Assert.Equal("Configure Programmer", dialogTitle);
                Assert.Equal("Series III Programmer Sample CSharp App - Connected", d.Main.Text);
                Assert.Equal("Transcript Window:", d.Lines()[0]);
                d.Main.Close();
                Assert.True(d.Main.IsDisposed);
            }
        }

        [Fact]
        public void J2_SetConfigFromListWritesSelectedProduct() {
            List<string> tree = new List<string>(), labels = new List<string>();
            string reminder = "";
            Action<Form> choose = f => {
                foreach (TreeNode root in Driver.Ctl<TreeView>(f, "treeView").Nodes) {
                    tree.Add(root.Text);
                    tree.AddRange(root.Nodes.Cast<TreeNode>().Select(node => node.Text));
                }
                Driver.Choose(f, "SF3GK");
                foreach (string name in new[] { "label_Type", "label_Product", "label_Shape", "label_Voltage", "textBox_Code" }) {
                    labels.Add(Driver.Ctl<Control>(f, name).Text);
                }
                Driver.Press("button_OK")(f);
            };
            using (Driver d = new Driver(choose, f => { reminder = f.Text; Driver.Accept(f); })) {
                Assert.Equal(new[] { "I2C (P24, T24)", "P24 02".PadRight(32) + "(IE3AB)", "T24 ID".PadRight(32) + "(IS5CC)",
                                     "Microwire (B93)", "B93 46".PadRight(32) + "(ME5AA)",
                                     "SPI (K25, M25)", "K25 080".PadRight(32) + "(SE3DD)", "K25 F10".PadRight(32) + "(SF3GK)",
                                     "M25 F40".PadRight(32) + "(SF3GM)" }, tree);
                Assert.Equal(new[] { "SPI", "K25 F10", "Key", "3.3 volts", "SF3GK" }, labels);
                Assert.Equal("Please Note:", reminder);
                Assert.Equal(new[] { "Selected configuration:", "     Type:     SPI", "     Product:  K25 F10",
                                     "     Shape:    Key", "     Voltage:  3.3 volts", "     Code:     SF3GK",
                                     "Success writing new configuration: SF3GK",
                                     "Remember to erase your Serial Flash device before re-writing." }, d.Lines().Skip(1));
                d.Tick();
                Assert.Equal("Config Code: SF3GK", d.Text("label_Config"));
                Assert.Equal("Memory: Flash", d.Text("label_Memory"));
                Reader reader = (Reader)typeof(MainForm).GetField("m_Reader", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(d.Main);
                Assert.Equal(Reader.eShapes.eKeyShape, reader.eShape);
            }
        }

        [Fact]
        public void J3_SetConfigByTypedCode() {
            using (Driver d = new Driver(Driver.Type("ME5AA"))) {
                Assert.Equal(new[] { "Transcript Window:", "Success writing new configuration: ME5AA" }, d.Lines());
                d.Click("button_Configure", Driver.Type("XX5AA"));
                Assert.Equal("Invalid proposed configuration: XX5AA", d.LastLine());
                d.Tick();
                Assert.Equal("Config Code: ME5AA", d.Text("label_Config"));
            }
        }

        [Fact]
        public void J4_ListKeycodes() {
            using (Driver d = new Driver(Driver.Press("button_ListKeycodes"))) {
                Assert.Equal(new[] { "Transcript Window:", "Keycode List:", "I2C (P24, T24)", "  P24 02".PadRight(32) + "(IE3AB)",
                                     "  T24 ID".PadRight(32) + "(IS5CC)", "Microwire (B93)", "  B93 46".PadRight(32) + "(ME5AA)",
                                     "SPI (K25, M25)", "  K25 080".PadRight(32) + "(SE3DD)", "  K25 F10".PadRight(32) + "(SF3GK)",
                                     "  M25 F40".PadRight(32) + "(SF3GM)", "Keycode List complete" }, d.Lines());
            }
        }

        [Fact]
        public void J5_StatusPanelFollowsKeyAndCode() {
            Dk.Serial.writeBlockProtect(2);
            using (Driver d = new Driver(Driver.Pick("SE3DD"))) {
                d.Tick();
                Assert.StartsWith("DLL Version STUB 1.0", d.Text("label_DLLVersion"));
                Assert.StartsWith("Firmware STUB FW 1.0", d.Text("textBox_FwVersion"));
                Assert.Equal(new[] { "Config Code: SE3DD", "Key Present", "Block Prot: 1 0", "Elec Sig: 0x13", "Serial No: none",
                                     "Family: SPI", "Memory: EEPROM", "Voltage: 3 volts", "Page Size: 32 bytes", "1024 bytes" },
                             new[] { "label_Config", "label_Key", "label_BlockProt", "label_ElecSig", "label_SerialNo", "label_Family",
                                     "label_Memory", "label_Voltage", "label_PageSize", "label_SizeBytes" }.Select(d.Text));
                Assert.Equal(Green, Driver.Ctl<Label>(d.Main, "label_SizeBytes").BackColor);

                // A unique-ID code set while the key stays in reads the key's serial number and size.
                d.Click("button_Configure", Driver.Pick("IS5CC"));
                d.Tick();
                Assert.Equal(new[] { "Serial No: 53 54 55 42 00 01", "Block Prot: none", "Memory: EEPROM Unique ID", "Page Size: 16 bytes", "512 bytes" },
                             new[] { "label_SerialNo", "label_BlockProt", "label_Memory", "label_PageSize", "label_SizeBytes" }.Select(d.Text));
            }
        }

        [Fact]
        public void J5_KeyAbsentTurnsPanelPinkAndStopsWrites() {
            using (Driver d = new Driver(Driver.Pick("SE3DD"))) {
                Environment.SetEnvironmentVariable("DKESTUB_NO_KEY", "1");
                d.Tick();
                Assert.Equal("Key Absent", d.Text("label_Key"));
                Assert.Equal("Elec Sig: none", d.Text("label_ElecSig"));
                Assert.Equal(Pink, Driver.Ctl<Label>(d.Main, "label_Key").BackColor);
                d.Click("button_Write");
                Assert.Equal("Writing Dalvoza device: Key not inserted", d.LastLine());
            }
        }

        [Fact]
        public void J6_WriteRepeatsTextPattern() {
            using (Driver d = new Driver(Driver.Pick("SE3DD"))) {
                d.SetText("textBox_StartAddress", "16");
                d.SetText("textBox_ByteCount", "5");
                d.SetText("textBox_DataPattern", "AB");
                d.Click("button_Write");
                Assert.Equal("Writing Dalvoza device: succeeded", d.LastLine());
                Assert.Equal("ABABA", Encoding.ASCII.GetString(Driver.KeyBytes(16, 5)));
            }
        }

        [Fact]
        public void J6_WriteRefusesBadFields() {
            using (Driver d = new Driver(Driver.Pick("SE3DD"))) {
                d.SetText("textBox_ByteCount", "0");
                d.Click("button_Write");
                Assert.Equal("Writing Dalvoza device: No bytes requested", d.LastLine());

                d.SetText("textBox_StartAddress", "1000");
                d.SetText("textBox_ByteCount", "25");
                d.Click("button_Write");
                Assert.Equal("Writing Dalvoza device: Can't write 25 bytes starting at byte 1000 of device with size of only 1024 bytes", d.LastLine());

                d.SetText("textBox_StartAddress", "0");
                d.Check("checkBox_HexDataPattern", true);
                d.SetText("textBox_DataPattern", "123456789");
                d.Click("button_Write");
                Assert.Equal("Writing Dalvoza device: Too many Hex pattern bytes (8 maximum)", d.LastLine());
                d.SetText("textBox_DataPattern", "12G4");
                d.Click("button_Write");
                Assert.Equal("Writing Dalvoza device: not all data is hex", d.LastLine());
                d.SetText("textBox_StartAddress", "");
                d.Click("button_Write");
                Assert.Equal("Writing Dalvoza device: Invalid Start Address or Number of Bytes", d.LastLine());

                d.Click("button_Configure", Driver.Pick("ME5AA"));
                d.SetText("textBox_StartAddress", "1");
                d.Click("button_Write");
                Assert.Equal("Writing Dalvoza device: Microwire is addressed with even addresses", d.LastLine());
            }
        }

        [Fact]
        public void J7_ReadShowsTextOrHexDump() {
            using (Driver d = new Driver(Driver.Pick("SE3DD"))) {
                Dk.Serial.writeKey(Encoding.ASCII.GetBytes("Hi\0there!"), 9, 0);
                d.SetText("textBox_ByteCount", "9");
                d.Check("checkBox_HexTranscript", false);
                d.Click("button_Read");
                Assert.Equal(new[] { "Hi.there!", "Reading Dalvoza device: succeeded" }, Tail(d, 2));

                d.Check("checkBox_HexTranscript", true);
                d.Click("button_Read");
                Assert.Equal(new[] { "==ADDR=== ===================== HEX ======================  == ASCII DATA ==",
                                     "0000 0000:48 69 00 74 68 65 72 65  21" + new string(' ', 23) + "Hi.there!" + new string(' ', 7),
                                     "Reading Dalvoza device: succeeded" }, Tail(d, 3));
            }
        }

        [Fact]
        public void J8_VerifyComparesKeyWithPattern() {
            using (Driver d = new Driver(Driver.Pick("SE3DD"))) {
                d.SetText("textBox_ByteCount", "8");
                d.Click("button_Write");
                d.Click("button_Verify");
                Assert.Equal("Verifying Dalvoza device data: matched expected pattern", d.LastLine());
                Dk.Serial.writeKey(new byte[] { 0 }, 1, 5);
                d.Click("button_Verify");
                Assert.Equal("Verifying Dalvoza device data: data 00 expected 46 at address 0x00000005", d.LastLine());
            }
        }

        [Fact]
        public void J9_PageWriteForSpiFlashUpToOnePage() {
            using (Driver d = new Driver(Driver.Pick("SF3GK"))) {
                d.SetText("textBox_ByteCount", "256");
                d.SetText("textBox_DataPattern", "page");
                d.Click("button_PageWrite");
                Assert.Equal("Page Write Dalvoza device: succeeded", d.LastLine());
                Assert.Equal("pagepage", Encoding.ASCII.GetString(Driver.KeyBytes(248, 8)));
                d.SetText("textBox_ByteCount", "257");
                d.Click("button_PageWrite");
                Assert.Equal("Page Write Dalvoza device: 257 bytes requested - try 256 or less", d.LastLine());

                d.Click("button_Configure", Driver.Pick("SE3DD"));
                Assert.False(Driver.Ctl<Button>(d.Main, "button_PageWrite").Enabled);
            }
        }

        [Fact]
        public void J10_FileWriteCopiesChosenFile() {
            string path = Path.GetTempFileName();
            File.WriteAllText(path, "from a file");
            using (Driver d = new Driver(Driver.Pick("SE3DD"))) {
                d.SetText("textBox_StartAddress", "32");
                d.Click("button_FileWrite", Driver.OpenFile(path));
                Assert.Equal("File Write Dalvoza device: wrote 11 bytes from " + Path.GetFileName(path) + " starting at address 0x00000020", d.LastLine());
                Assert.Equal("from a file", Encoding.ASCII.GetString(Driver.KeyBytes(32, 11)));
                Dk.Serial.writeKey(Encoding.ASCII.GetBytes("kept"), 4, 32);
                d.Click("button_FileWrite", f => f.Close());
                Assert.Equal("File Write Dalvoza device: no file chosen", d.LastLine());
                Assert.Equal("kept", Encoding.ASCII.GetString(Driver.KeyBytes(32, 4)));
            }
            File.Delete(path);
        }

        [Fact]
        public void J11_WriteExtendedDataAsTextOrHex() {
            using (Driver d = new Driver(Driver.Pick("SE3DD"))) {
                d.SetText("textBox_StartAddress", "64");
                d.SetText("textBox_ExtendedData", "Hello");
                d.Click("button_WriteExtended");
                Assert.Equal("Extended Write Dalvoza device: wrote 5 bytes from Extended Data starting at address 0x00000040", d.LastLine());
                Assert.Equal("Hello", Encoding.ASCII.GetString(Driver.KeyBytes(64, 5)));

                d.Check("checkBox_HexExtendedData", true);
                d.SetText("textBox_ExtendedData", "0a1B2");
                d.Click("button_WriteExtended");
                Assert.Equal("Extended Write Dalvoza device: wrote 5 hex nibbles from Extended Data starting at address 0x00000040", d.LastLine());
                Assert.Equal(new byte[] { 0x0A, 0x1B }, Driver.KeyBytes(64, 2));

                d.SetText("textBox_ExtendedData", "12G4");
                d.Click("button_WriteExtended");
                Assert.Equal("Extended Write Dalvoza device: not all data is hex: Error: Bad parameters", d.LastLine());
                Assert.Equal("3", d.Text("textBox_ByteCount"));
            }
        }

        [Fact]
        public void J12_SectorEraseClearsOneSector() {
            using (Driver d = new Driver(Driver.Pick("SF3GK"))) {
                Dk.Serial.writeKey(Encoding.ASCII.GetBytes("keepgone"), 8, 32764);
                d.SetText("textBox_SectorNo", "1");
                d.Click("button_SectorErase");
                Assert.Equal("Sector 1 starting at address 32768 erasing 32768 bytes: succeeded", d.LastLine());
                Assert.Equal(new byte[] { 0x6B, 0x65, 0x65, 0x70, 0xFF, 0xFF, 0xFF, 0xFF }, Driver.KeyBytes(32764, 8));
                d.SetText("textBox_SectorNo", "4");
                d.Click("button_SectorErase");
                Assert.Equal("Sector 4 starting at address 131072 erasing 32768 bytes: exceeded device address range", d.LastLine());
                d.SetText("textBox_SectorNo", "");
                d.Click("button_SectorErase");
                Assert.Equal("Invalid sector number: ", d.LastLine());
            }
        }

        [Fact]
        public void J13_BulkEraseClearsKey() {
            using (Driver d = new Driver(Driver.Pick("SE3DD"))) {
                Dk.Serial.writeKey(Encoding.ASCII.GetBytes("data"), 4, 100);
                d.Click("button_BulkErase");
                Assert.Equal("Bulk Erase: succeeded", d.LastLine());
                Assert.Equal(new byte[] { 0xFF, 0xFF, 0xFF, 0xFF }, Driver.KeyBytes(100, 4));
            }
        }

        [Fact]
        public void J14_BlockProtectBitsWriteAndRead() {
            using (Driver d = new Driver(Driver.Pick("SF3GM"))) {
                d.Check("checkBox_BP2", true);
                d.Check("checkBox_BP1", false);
                d.Check("checkBox_BP0", true);
                d.Click("button_WriteBP");
                Assert.Equal("Writing Block Protect Bits: success writing value: 1 0 1", d.LastLine());
                d.Check("checkBox_BP2", false);
                d.Check("checkBox_BP0", false);
                d.Click("button_ReadBP");
                Assert.Equal(new[] { true, false, true }, new[] { "checkBox_BP2", "checkBox_BP1", "checkBox_BP0" }.Select(d.Checked));
            }

            // Until the first poll greys the group out, a non-SPI code can still ask.
            Dk.Serial.writeConfig("ME5AA");
            using (Driver d = new Driver(Driver.Press("button_Cancel"))) {
                d.Click("button_ReadBP");
                Assert.Equal("Reading Block Protect Bits: Not SPI device", d.LastLine());
            }
        }

        [Fact]
        public void J15_ResetReopensReader() {
            using (Driver d = new Driver(Driver.Pick("SE3DD"))) {
                d.Click("button_Reset");
                Assert.Equal("Reset communications with Reader: Success", d.LastLine());
            }
        }

        [Fact]
        public void J16_TranscriptButtonClears() {
            using (Driver d = new Driver(Driver.Press("button_ListKeycodes"))) {
                d.Click("button_ScreenErase");
                Assert.Equal(new[] { "Transcript Window:" }, d.Lines());
            }
        }

        [Fact]
        public void J17_DataFieldsConvertAndRelabel() {
            using (Driver d = new Driver(Driver.Pick("SE3DD"))) {
                d.SetText("textBox_StartAddress", "4660");
                d.Check("checkBox_HexStartAddress", true);
                Assert.Equal("1234", d.Text("textBox_StartAddress"));
                d.Check("checkBox_HexStartAddress", false);
                Assert.Equal("4660", d.Text("textBox_StartAddress"));
                // Text that is not a decimal number stays as typed.
                d.SetText("textBox_StartAddress", "FF");
                d.Check("checkBox_HexStartAddress", true);
                Assert.Equal("FF", d.Text("textBox_StartAddress"));
                d.SetText("textBox_ByteCount", "");
                d.Check("checkBox_HexByteCount", true);
                Assert.Equal("0", d.Text("textBox_ByteCount"));
                d.SetText("textBox_DataPattern", "");
                Assert.Equal("Address Pattern", d.Text("label_DataPattern"));
                d.SetText("textBox_DataPattern", "x");
                Assert.Equal("Data Pattern", d.Text("label_DataPattern"));
            }
        }
    }
}
