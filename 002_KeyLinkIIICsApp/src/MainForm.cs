using System;
using System.Collections.Generic;
using System.Text;
using System.Windows.Forms;

using System.Reflection;
using Dk;

namespace KeyLinkIIICsApp
{
    public partial class MainForm : Form
    {
        /// <summary>
        /// Members index the four-character string "09AF" in button_WriteExtended_Click: e0=0,
        /// e9=1, eA=2, eF=3. Reordering them changes which limit each symbol reads.
        /// </summary>
        private enum eHexLimits
        {
            e0 = 0,
            e9,
            eA,
            eF
        }

        // ints (or longs)
        private UInt32 m_nHandle = 0;

        // assy
        private string m_sAppTitle = "";
        private string m_sDllVersion = "";

        // reader
        private string m_sFwVersion = "";
        private string m_sConfig = "";

        // key
        private UInt32 m_nSig = 0;
        private UInt32 m_nSizeBytes = 0;
        private byte[] m_serialNo;

        // interface
        private UInt32 m_nStartAddress = 0;
        private UInt32 m_nByteCount = 0;

        // state
        private bool m_bIsReaderPresent = false;
        private bool m_bIsKeyPresent = false;
        private bool m_bBPEditing = false;
        /// <summary>
        /// While true, the first timer tick opens the configuration dialog instead of polling.
        /// </summary>
        private bool m_bInitializing = true;

        // options
        private Reader m_Reader = new Reader();
        private List<Keytype> m_keycodes = null;

        /// <summary>
        /// These flags mark the present/absent transitions. Firmware and config are read once when
        /// the reader appears, and key details once when a key is inserted or a new code is
        /// written, not on every 500 ms tick.
        /// </summary>
        private bool m_bReaderWasPresent = false;
        private bool m_bKeyWasIn = false;

        private System.Windows.Forms.Label[] m_KeyLabelList; 

        public string AssemblyCopyright
        {
            get {
                object[] attributes = Assembly.GetExecutingAssembly().GetCustomAttributes(typeof(AssemblyCopyrightAttribute), false);
                if (attributes.Length == 0) {
                    return "";
                }
                return ((AssemblyCopyrightAttribute)attributes[0]).Copyright;
            }
        }

        public string AssemblyTitle
        {
            get {
                object[] attributes = Assembly.GetExecutingAssembly().GetCustomAttributes(typeof(AssemblyTitleAttribute), false);
                if (attributes.Length == 0) {
                    return "";
                }
                return ((AssemblyTitleAttribute)attributes[0]).Title;
            }
        }

        public MainForm() {
            InitializeComponent();
        }

        private void MainForm_Load(object sender, EventArgs e) {
            // Visual styles are turned off so the progress bar's blue, red and green ForeColor
            // takes effect.
            Application.VisualStyleState = System.Windows.Forms.VisualStyles.VisualStyleState.NoneEnabled;

            // Six zero bytes, so the serial number label can index 0..5 before any key has been
            // read.
            this.m_serialNo = new byte[6];

            this.m_sAppTitle = this.Text;

            UInt32 nStatus = 0;
            // The handle is kept for closeSerial on exit and for Reset.
            this.m_nHandle =  Serial.openSerial(out nStatus);

            this.textBox_StartAddress.Text = "0";
            this.textBox_ByteCount.Text = "128";
            this.textBox_DataPattern.Text = "ABCDEF01";
            this.textBox_SectorNo.Text = "0";

            this.progressBar.Minimum = 0;
            this.progressBar.Style = ProgressBarStyle.Continuous;
            this.progressHide();

            // readSystemState recolours these labels together as the key state changes.
            this.m_KeyLabelList = new System.Windows.Forms.Label[]
                {this.label_Key,
                 this.label_BlockProt,
                 this.label_ElecSig,
                 this.label_SerialNo,
                 this.label_Family,
                 this.label_Memory,
                 this.label_Voltage,
                 this.label_PageSize,
                 this.label_SizeBytes
                };
    

            // Keycodes must be loaded before the timer starts, because the first tick passes
            // m_keycodes to the config dialog.
            readKeycodes();
            
            transcribe("Transcript Window:", true);

            // Enabled last, so the first tick finds the label list and keycodes in place.
            this.timer.Enabled = true;
        }

        private void MainForm_FormClosing(object sender, FormClosingEventArgs e) {
            Serial.closeSerial(this.m_nHandle);
        }

        /// <summary>
        /// Unsigned max and min, so callers avoid signed conversions.
        /// </summary>
        private UInt32 umax(UInt32 a, UInt32 b) {
            UInt32 c = a;
            if (a < b) {
                c = b; 
            }
            return c;
        }

        private UInt32 umin(UInt32 a, UInt32 b) {
            UInt32 c = a;
            if (b < a) {
                c = b;
            }
            return c;
        }

        private string getAssyTitle() {
            Assembly assy = Assembly.GetExecutingAssembly();
            AssemblyName assyName = assy.GetName();
            return (this.AssemblyTitle + " (" + assyName.Name + ")");
        }

        private string getAssyVersion() {
            Assembly assy = Assembly.GetExecutingAssembly();
            AssemblyName assyName = assy.GetName();
            return ("Version " + assyName.Version.ToString());
        }

        private string getAssyCopyright() {
            return (this.AssemblyCopyright);
        }

        private string getDllVersion() {
            return ("DLL Version " + this.m_sDllVersion);
        }

        
        private string getFWVersion() {
            return ("Firmware " + this.m_sFwVersion);
        }
       

        
        /// <summary>
        /// Runs on every timer tick and before each read or write. It refreshes the presence flags
        /// and the cached reader and key data. Green backgrounds mean present and pink means
        /// absent.
        /// </summary>
        private void readSystemState() {
            bool bGetReaderInfo = false;
            UInt32 nStatus = 0;

            this.m_sDllVersion = Dk.Serial.getDllVersion();

            this.m_bIsReaderPresent = (Dk.Serial.isReaderReady() == 0);

            System.Drawing.Color bckColor;
            if (this.m_bIsReaderPresent) {
                if (!m_bReaderWasPresent) {
                    m_bReaderWasPresent = true;

                    this.m_sFwVersion = Dk.Serial.readFWRev(out nStatus);
                    this.m_sConfig = Dk.Serial.readConfig(m_Reader, out nStatus);
                }

                this.textBox_FwVersion.BackColor = System.Drawing.Color.FromArgb(227, 255, 228);
                label_Config.BackColor = System.Drawing.Color.FromArgb(227, 255, 228);
                
                this.m_bIsKeyPresent = (Dk.Serial.isKeyInserted() == 0);
                if (this.m_bIsKeyPresent) {
                    if (!m_bKeyWasIn) {
                        m_bKeyWasIn = true;
                        bGetReaderInfo = true;
                    }

                    bckColor = System.Drawing.Color.FromArgb(227, 255, 228);

                    //reader/shape
                    switch (this.m_Reader.eShape) {
                        case Reader.eShapes.eDevice:
                            this.pictureBox_Device.Image = global::KeyLinkIIICsApp.Properties.Resources.devDevice;
                            break;
                        case Reader.eShapes.ePlugShape:
                            this.pictureBox_Device.Image = global::KeyLinkIIICsApp.Properties.Resources.devPlug;
                            break;
                        case Reader.eShapes.eBarShape:
                            this.pictureBox_Device.Image = global::KeyLinkIIICsApp.Properties.Resources.devBar;
                            break;
                        case Reader.eShapes.eTokenShape:
                            this.pictureBox_Device.Image = global::KeyLinkIIICsApp.Properties.Resources.devToken;
                            break;
                        case Reader.eShapes.eKeyShape:
                            this.pictureBox_Device.Image = global::KeyLinkIIICsApp.Properties.Resources.devKey;
                            break;
                        default:
                            this.pictureBox_Device.Image = global::KeyLinkIIICsApp.Properties.Resources.devDevice;
                            break;
                    }
                } else {
                    m_bKeyWasIn = false;
                    bckColor = System.Drawing.Color.FromArgb(255, 227, 231);
                    this.pictureBox_Device.Image = global::KeyLinkIIICsApp.Properties.Resources.devReader;
                }

                if (bGetReaderInfo) {
                    if (this.m_Reader.m_bSPI) {
                        // Block protect is not reread while the user has unwritten checkbox
                        // changes (m_bBPEditing).
                        if (!m_bBPEditing) {
                            this.m_Reader.m_nBlockProtect = Dk.Serial.readBlockProtect(out nStatus);
                        }
                        this.m_nSig = Dk.Serial.readElectronicSignature(out nStatus);
                    }

                    this.m_nSizeBytes = Dk.Serial.readKeySize(out nStatus);

                    if (this.m_Reader.m_bUniqueId) {
                        this.m_serialNo = Dk.Serial.readSerialNumber(out nStatus);
                    }
                    
                }
            } else {
                // Clearing both edge flags makes a reconnected reader and key be read again in
                // full.
                this.m_bIsKeyPresent = false;
                m_bKeyWasIn = false;
                m_bReaderWasPresent = false;

                this.textBox_FwVersion.BackColor = System.Drawing.Color.FromArgb(255, 227, 231);
                label_Config.BackColor = System.Drawing.Color.FromArgb(255, 227, 231);
   
                bckColor = System.Drawing.Color.FromArgb(255, 227, 231);

                this.pictureBox_Device.Image = global::KeyLinkIIICsApp.Properties.Resources.devNoReader;
            }

            // Every key label takes the key-state colour, or pink when there is no reader.
            foreach (System.Windows.Forms.Label k in this.m_KeyLabelList) {
                k.BackColor = bckColor;
            }
        }

        private void populateStatusTable() {
            // Assy
            label_AssyName.Text = getAssyTitle();
            label_AssyVersion.Text = getAssyVersion();
            label_Copyright.Text = getAssyCopyright(); 
            label_DLLVersion.Text = getDllVersion();

            // Reader
            if (!this.textBox_FwVersion.Focused) {
                // avoid override if interacting
                this.textBox_FwVersion.Text = getFWVersion();
            }
            this.label_Config.Text = "Config Code: " + this.m_sConfig;

            // Key
            this.label_Key.Text = "Key " + (m_bIsKeyPresent ? "Present" : "Absent");

            if (m_bIsKeyPresent) {
                if (this.m_Reader.m_bSPI) {
                    this.label_BlockProt.Text = "Block Prot: " + this.m_Reader.m_sBlockProtect;
                    this.label_ElecSig.Text = "Elec Sig: " + "0x" + m_nSig.ToString("X2");
                } else {
                    this.label_BlockProt.Text = "Block Prot: " + "none";
                    this.label_ElecSig.Text = "Elec Sig: " + "none";
                }

                if (this.m_Reader.m_bUniqueId) {
                    // Always prints exactly six bytes as space-separated two-digit hex. m_serialNo
                    // needs at least six entries, which MainForm_Load allocates up front.
                    this.label_SerialNo.Text = "Serial No: " + this.m_serialNo[0].ToString("X2");
                    for (int k = 1; k < 6; k++) {
                        this.label_SerialNo.Text += " " + this.m_serialNo[k].ToString("X2");
                    }
                } else {
                    this.label_SerialNo.Text = "Serial No: " + "none";
                }
            } else {
                this.label_BlockProt.Text = "Block Prot: " + "none";
                this.label_ElecSig.Text = "Elec Sig: " + "none";
                this.label_SerialNo.Text = "Serial No: " + "none";
            }

            this.label_Family.Text = "Family: " + this.m_Reader.m_sFamilyType;
            this.label_Memory.Text = "Memory: " + this.m_Reader.m_sMemoryType;
            this.label_Voltage.Text = "Voltage: " + this.m_Reader.m_sVoltage;
            this.label_PageSize.Text = "Page Size: " + this.m_Reader.m_sPageSize;
            // This shows the size read from the key. Range checks in validateRdWr use
            // m_Reader.m_nSizeBytes instead.
            this.label_SizeBytes.Text = this.m_nSizeBytes.ToString() + " bytes";
        }

        private void updateGUI() {
            // Title
            if (this.m_bIsReaderPresent) {
                this.Text = m_sAppTitle + " - Connected";
            } else {
                this.Text = m_sAppTitle + " - Disconnected";
            }   
            
            // Status
            this.populateStatusTable();

            // flash erase
            if (this.m_Reader.m_bFlash) {
                // Sector erase needs a flash part. Page write also needs SPI.
                this.button_SectorErase.Enabled = true;
                this.textBox_SectorNo.Enabled = true;
                if (this.m_Reader.m_bSPI) {
                    this.button_PageWrite.Enabled = true;
                } else {
                    this.button_PageWrite.Enabled = false;
                }      
            } else {
                this.button_SectorErase.Enabled = false;
                this.textBox_SectorNo.Enabled = false;
                this.button_PageWrite.Enabled = false;
            }

            // Block Protect
            UInt32 nBlockProtect = 0x00;

            if (this.m_Reader.m_bSPI) {
                // BP2 is shown only for parts with three block-protect bits.
                this.checkBox_BP2.Visible = (this.m_Reader.m_nBpBitCount == 3);
                this.groupBox_BlockProtect.Enabled = true;

                if (this.m_bIsKeyPresent) {
                    nBlockProtect = m_Reader.m_nBlockProtect;
                } else {
                    nBlockProtect = 0x00;
                }
            } else {
                this.groupBox_BlockProtect.Enabled = false;
            }

            if (!m_bBPEditing) {
                this.checkBox_BP2.Checked = ((nBlockProtect & 0x04) == 0x04);
                this.checkBox_BP1.Checked = ((nBlockProtect & 0x02) == 0x02);
                this.checkBox_BP0.Checked = ((nBlockProtect & 0x01) == 0x01);

                // Setting Checked above raises checkBox_BP_CheckedChanged, which sets m_bBPEditing
                // to true. This reset keeps the timer's own refresh from counting as a user edit.
                m_bBPEditing = false;
            }
        }

        

        /// <summary>
        /// Prints 16 bytes per row: the address as two 4-digit hex halves, 16 "XX " cells with an
        /// extra space after the 8th and 16th, then the ASCII column. For example, start 0x10010
        /// with 40 bytes gives 3 rows, the first labelled "0001 0010:".
        /// </summary>
        private void dispHexData(byte[] dataBuffer, UInt32 nDataSize, UInt32 nStartAddress) {
            // global constants
            byte[] bufHex = Encoding.ASCII.GetBytes("0123456789ABCDEF");
            byte[] bufBlank = Encoding.ASCII.GetBytes(" ");
            byte[] bufPeriod = Encoding.ASCII.GetBytes("."); 

            string sAddr = "";
            string sLine = "";
            // 16 cells of 3 characters plus 2 group spaces = 50. Every row fills all 50 positions,
            // including blank padding.
            byte[] bufData = new byte[50];
            byte[] bufAscii = new byte[16];

            // The guard matters because nDataSize - 1 would wrap around for an unsigned zero.
            if (nDataSize > 0) {
                transcribe("==ADDR=== ===================== HEX ======================  == ASCII DATA ==", true);

                // Rounds up: 128 bytes give 8 rows, 17 bytes give 2.
                UInt32 nRows = 1 + ((nDataSize - 1) / 16);
                for (UInt32 nRow = 0; nRow < nRows; nRow++) {
                    UInt32 nDataRow = nRow * 16;
                    UInt32 nByteCount = umin(16, (nDataSize - nDataRow));
                    UInt32 nPos = 0;
                    
                    // address
                    sAddr = ((nStartAddress + (nRow * 16)) >> 16).ToString("X04") + " " + ((nStartAddress + (nRow * 16)) & 0xFFFF).ToString("X04") + ":";

                    for (UInt32 nByte = 0; nByte < 16; nByte++) {
                        if (nByte < nByteCount) {
                            byte datum = dataBuffer[nDataRow + nByte];

                            bufData[nPos++] = bufHex[datum >> 4];
                            bufData[nPos++] = bufHex[datum & 0x0F];
                            bufData[nPos++] = bufBlank[0];

                            // ascii section
                            bufAscii[nByte] = ((datum >= 0x20) && (datum <= 0x7E)) ? datum : bufPeriod[0];
                        } else {
                            // Blank cells on a short last row keep the ASCII column aligned.
                            bufData[nPos++] = bufBlank[0];
                            bufData[nPos++] = bufBlank[0];
                            bufData[nPos++] = bufBlank[0];

                            // ascii section
                            bufAscii[nByte] = bufBlank[0];
                        }

                        if (nByte % 8 == 7) {
                            // two spaces after 8 bytes
                            bufData[nPos++] = bufBlank[0];
                        }
                    }

                    // compose the string
                    sLine = sAddr + Encoding.ASCII.GetString(bufData) + Encoding.ASCII.GetString(bufAscii);

                    // dispatch string to message
                    transcribe(sLine, false);
                }
                transcribe("", true);
            }
        }

        /// <summary>
        /// Always appends at the end, wherever the caret was. An empty message adds nothing but can
        /// still scroll.
        /// </summary>
        private void transcribe(string sMsg, bool bScroll) {
            transcript.SelectionStart = transcript.TextLength;
            transcript.SelectionLength = 0;
            if (sMsg.Length > 0) {
                transcript.SelectedText = sMsg + "\r\n";
            }
            if (bScroll) {
                transcript.ScrollToCaret();
            }
        }

       

        /// <summary>
        /// Empty or non-numeric text, or a value above 0xFFFFFFFF, leaves that field 0 and returns
        /// false.
        /// </summary>
        private bool readDataFields() {
            bool bParsed;
            this.m_nStartAddress = 0;
            string addrStr = this.textBox_StartAddress.Text;
            if (this.checkBox_HexStartAddress.Checked) {
                bParsed = UInt32.TryParse(addrStr, System.Globalization.NumberStyles.HexNumber, null, out this.m_nStartAddress);
            } else {
                bParsed = UInt32.TryParse(addrStr, System.Globalization.NumberStyles.Integer, null, out this.m_nStartAddress);
            }
            
            this.m_nByteCount = 0;
            string byteCountStr = this.textBox_ByteCount.Text;
            if (this.checkBox_HexByteCount.Checked) {
                bParsed &= UInt32.TryParse(byteCountStr, System.Globalization.NumberStyles.HexNumber, null, out this.m_nByteCount);
            } else {
                bParsed &= UInt32.TryParse(byteCountStr, System.Globalization.NumberStyles.Integer, null, out this.m_nByteCount);
            }
            return bParsed;
        }
        
        /// <summary>
        /// bSuccess is only ever cleared here, so a failure the caller set earlier still holds.
        /// Reasons are appended to sMsg. On success, m_nStartAddress and m_nByteCount hold the
        /// parsed fields.
        /// </summary>
        private void validateRdWr(ref string sMsg, string sFcn, ref bool bSuccess) {
            // refresh
            readSystemState();
            updateGUI();
            
            // validate reader+key
            if (!isReaderAndKeyPresent(ref sMsg)) {
                bSuccess = false;
            }
            
            // validate data fields
            if (bSuccess) {
                if (!readDataFields()) {
                    sMsg = sMsg + "Invalid Start Address or Number of Bytes";
                    bSuccess = false;
                } else if (this.m_nByteCount == 0) {
                    sMsg = sMsg + "No bytes requested";
                    bSuccess = false;
                } else if ((this.m_nByteCount + this.m_nStartAddress) > this.m_Reader.m_nSizeBytes) {
                    sMsg = sMsg + "Can't " + sFcn + " " + m_nByteCount.ToString() +
                                    " bytes starting at byte " + m_nStartAddress.ToString() +
                                    " of device with size of only " + m_Reader.m_sBytes;
                    bSuccess = false;
                } else if((m_nStartAddress % 2) == 1) {
                    if(m_Reader.m_sFamilyType == "MWire") {
                        sMsg = sMsg + "Microwire is addressed with even addresses";
                        bSuccess = false;
                    }
                }
            
            }
        }

        /// <summary>
        /// Returns null when bSuccess is false on entry or the hex pattern is too long. Otherwise
        /// it returns m_nByteCount bytes; a hex pattern with a non-hex digit also clears bSuccess.
        /// It depends on validateRdWr having set m_nByteCount and m_nStartAddress first.
        /// </summary>
        private byte[] generatePattern(ref string sMsg, ref bool bSuccess) {
            byte[] bufPattern = null;

            string sPattern = "";
            int nPatternLength = 0;
            int nPatternSize = 0;

            if (bSuccess) {
                sPattern = this.textBox_DataPattern.Text;
                nPatternLength = sPattern.Length;
                nPatternSize = nPatternLength;
                // Plain text patterns have no length limit; only hex is capped at 8 digits.
                if ((nPatternLength > 8) && (this.checkBox_HexDataPattern.Checked)) {
                    sMsg = sMsg + "Too many Hex pattern bytes (8 maximum)";
                    bSuccess = false;
                }
            }

            if (bSuccess) {
                byte[] bufPatternPrefix = Encoding.ASCII.GetBytes(sPattern);

                bool bAddressPattern = false;

                if (nPatternLength == 0) {
                    // special case where nothing is in the Pattern, send address instead

                    bAddressPattern = true;

                    if (this.m_Reader.m_nSizeBytes > 65536) {
                        // 0xFFFFFF+1 bytes
                        nPatternSize = 6;
                    }else if (this.m_Reader.m_nSizeBytes > 256) {
                        // 0xFFFF+1 bytes
                        nPatternSize = 4;
                    } else {
                        // 0xFF+1 bytes
                        nPatternSize = 2;
                    }
                } else if (this.checkBox_HexDataPattern.Checked) {
                    // Convert the string to a number
                    nPatternSize = ((nPatternLength + 1) / 2);
                    // HexNumber reads 8 digits with the top bit set as a negative int ("FFFFFFFF"
                    // gives -1). Only the low byte is taken on each pass, so the bytes still come
                    // out FF FF FF FF.
                    int nPatternHex  = 0;
                    if (!Int32.TryParse(sPattern, System.Globalization.NumberStyles.HexNumber, null, out nPatternHex)) {
                        sMsg = sMsg + "not all data is hex";
                        bSuccess = false;
                    }

                    // maximum UInt32 is 0xFFFFFFFF
                    if (nPatternSize > 4) {
                        nPatternSize = 4;
                    }

                    // Most significant byte first: "ABC" gives 2 bytes, 0A BC.
                    bufPatternPrefix = new byte[nPatternSize];

                    for (int i = 0; i < nPatternSize; i++)	{
                        bufPatternPrefix[nPatternSize - i - 1] = (byte) (nPatternHex & 0xFF);
                        nPatternHex >>= 8;
                    }
                }

                bufPattern = new byte[m_nByteCount];

                // convert pattern to byte array
                int nPatternPosition = 0;
                for (UInt32 i = 0; i < m_nByteCount; i++) {
                    // In address mode, each cycle writes its own address as ASCII hex. For
                    // example, start 0x10 with width 2 gives "10", "12", "14"…
                    if ((nPatternPosition == 0) && (bAddressPattern)) {
                        // special case handled here
                        bufPatternPrefix = Encoding.ASCII.GetBytes((this.m_nStartAddress + i).ToString("X0" + nPatternSize.ToString()));
                    }

                    bufPattern[i] = bufPatternPrefix[nPatternPosition];
                    
                    nPatternPosition++;
                    if (nPatternPosition == nPatternSize) {
                        nPatternPosition = 0;
                    }
                }
            }

            return bufPattern;
        }

        private bool isReaderAndKeyPresent(ref string sMsg) {
            bool bSuccess = false;

            this.m_bIsReaderPresent = (Dk.Serial.isReaderReady() == 0);
            if (this.m_bIsReaderPresent) {
                this.m_bIsKeyPresent = (Dk.Serial.isKeyInserted() == 0);
                if (this.m_bIsKeyPresent) {
                    bSuccess = true;
                } else {
                    sMsg = sMsg + "Key not inserted";
                }
            } else {
                sMsg = sMsg + "Reader not present";
            }
            return bSuccess;
        }

        // ProgressBar block
        private void progressHide() {
            this.progressBar.Visible = false;
            this.progressBar.Value = 0;
            this.progressBar.Maximum = 100;
            this.progressBar.ForeColor = System.Drawing.Color.Blue;
        }

        /// <summary>
        /// nMaximum must equal the number of Increment calls the caller makes. progressPass and
        /// progressFail then fill the bar to the maximum.
        /// </summary>
        private void progressInit(int nMaximum) {
            this.progressBar.Value = 0;
            this.progressBar.Maximum = nMaximum;
            this.progressBar.ForeColor = System.Drawing.Color.Blue;
            this.progressBar.Visible = true;
        }

        private void progressFail() {
            this.progressBar.Value = this.progressBar.Maximum;
            this.progressBar.ForeColor = System.Drawing.Color.Red;
            this.progressBar.Visible = true;
        }

        private void progressPass() {
            this.progressBar.Value = this.progressBar.Maximum;
            this.progressBar.ForeColor = System.Drawing.Color.LimeGreen;
            this.progressBar.Visible = true;
        }

        // GUI event handlers
        private void checkBox_HexStartAddress_CheckedChanged(object sender, EventArgs e) {
            UInt32 nHex = 0;
            string sHex = this.textBox_StartAddress.Text;
            if (sHex.Length == 0) {
                sHex = "0";
            }
            
            // Text that is not a number in the old base stays as typed.
            if (this.checkBox_HexStartAddress.Checked) {
                if (UInt32.TryParse(sHex, System.Globalization.NumberStyles.Integer, null, out nHex)) {
                    this.textBox_StartAddress.Text = nHex.ToString("X");
                }
            } else {
                if (UInt32.TryParse(sHex, System.Globalization.NumberStyles.HexNumber, null, out nHex)) {
                    this.textBox_StartAddress.Text = nHex.ToString(); 
                }
            }
        }

        private void checkBox_HexByteCount_CheckedChanged(object sender, EventArgs e) {
            UInt32 nHex = 0;
            string sHex = this.textBox_ByteCount.Text;
            if (sHex.Length == 0) {
                sHex = "0";
            }
            
            if (this.checkBox_HexByteCount.Checked) {
                if (UInt32.TryParse(sHex, System.Globalization.NumberStyles.Integer, null, out nHex)) {
                    this.textBox_ByteCount.Text = nHex.ToString("X");
                }
            } else {
                if (UInt32.TryParse(sHex, System.Globalization.NumberStyles.HexNumber, null, out nHex)) {
                    this.textBox_ByteCount.Text = nHex.ToString();
                }
            }
        }

        private void textBox_DataPattern_TextChanged(object sender, EventArgs e) {
            if (this.textBox_DataPattern.Text.Length == 0) {
                this.label_DataPattern.Text = "Address Pattern";
            } else {
                this.label_DataPattern.Text = "Data Pattern";
            }
        }

        /// <summary>
        /// Each step runs only if the previous one returned 0, so the decoded error names the first
        /// failing step. On success the old handle is replaced by a new one.
        /// </summary>
        private void button_Reset_Click(object sender, EventArgs e) {
            // reset connection logic
            string sMsg = "Reset communications with Reader: ";
            UInt32 nStatus = Dk.Serial.resetDevice();
            if (nStatus == 0) {
                nStatus =  Dk.Serial.closeSerial(this.m_nHandle);
            }

            if (nStatus == 0) {
                this.m_nHandle =  Dk.Serial.openSerial(out nStatus);
            }

            if (nStatus == 0) {
                this.readSystemState();
                this.updateGUI();
                sMsg += "Success";
            } else {
                sMsg = sMsg + "Failed - " + Dk.Serial.decodeError(nStatus);
            }

            transcribe(sMsg, true);
        }

        private void button_Configure_Click(object sender, EventArgs e) {
            this.setConfig(); 
        }


        /// <summary>
        /// The config is read from the reader only when none is cached. OK applies the proposed
        /// code, and Yes lists the released keycodes.
        /// </summary>
        private void setConfig() {
            if (this.m_sConfig.Length == 0) {
                UInt32 nStatus = 0;
                this.m_sConfig = Dk.Serial.readConfig(m_Reader, out nStatus);
            }

            ConfigForm dlgConfig = new ConfigForm(this.m_sConfig, this.m_keycodes);

            dlgConfig.ShowDialog();
            string sProposedConfig = dlgConfig.sConfig;
            
            DialogResult dlrConfigResult = dlgConfig.DialogResult;

            if (dlrConfigResult == System.Windows.Forms.DialogResult.OK) {
                sProposedConfig = dlgConfig.sConfig;

                bool bProductSelected = false;
                Product tempProduct = dlgConfig.product;
                if(tempProduct != null) {
                    // Product details are used only when the product's code equals the proposed
                    // code exactly. A hand-edited code does not carry over the product's details.
                    if (tempProduct.sCode == sProposedConfig) {
                        bProductSelected = true;
                    }    
                }
                
                if (Reader.validate(sProposedConfig)) {
                    // only load "drillable" device type/product into the reader class if valid -- else it tosses false matches			    
                    Product uploadProduct = null;
                    if(bProductSelected) {
                        uploadProduct = tempProduct;

                        Family selectedFamily = tempProduct.family;
                        Keytype selectedKeytype = selectedFamily.keytype;	

                        this.transcribe("Selected configuration:", true);
                        this.transcribe("     Type:".PadRight(15) + selectedKeytype.sName, true);
                        this.transcribe("     Product:".PadRight(15) + selectedFamily.sName + " " + tempProduct.sName, true);
                        this.transcribe("     Shape:".PadRight(15) + selectedFamily.sShape, true);
                        this.transcribe("     Voltage:".PadRight(15) + selectedFamily.sVoltage, true);
                        this.transcribe("     Code:".PadRight(15) + tempProduct.sCode, true);
                    }

                    // Local reader state is set before writeConfig. After a successful write, the
                    // config is read back and the whole display refreshed.
                    this.m_Reader.setVars(sProposedConfig, uploadProduct);
                    
                    UInt32 nStatus =  Serial.writeConfig(sProposedConfig);

                    if (nStatus != 0) {
                        string sMsg = Serial.decodeError(nStatus);
                        transcribe(sMsg, true);
	                } else {
                        transcribe("Success writing new configuration: " + sProposedConfig, true);
                        this.m_sConfig =  Serial.readConfig(this.m_Reader, out nStatus);

                        // The key under the new code is read as if just inserted.
                        m_bKeyWasIn = false;
                        this.readSystemState();
                        this.updateGUI();

                        if (this.m_Reader.m_bFlash) {
                            transcribe("Remember to erase your Serial Flash device before re-writing.", true);
                            MessageBox.Show("Remember to erase your Serial Flash device before re-writing.", "Please Note:");
                        }	
	                }
                } else {
                    transcribe("Invalid proposed configuration: " + sProposedConfig, true);
                }
            } else if (dlrConfigResult == System.Windows.Forms.DialogResult.Yes) {
                this.transcribe("Keycode List:", false);
                foreach (Keytype keytype in this.m_keycodes) {
                    this.transcribe(keytype.getHeader(), false);
                    foreach (Family family in keytype.families) {
                        foreach (Product product in family.products) {
                            // Products not marked released are left out.
                            if (product.bReleased) {
                                string sProd = "  " + family.sName + " " + product.sName;
                                // Padding to 32 characters lines up the codes in one column.
                                sProd = sProd.PadRight(32) + "(" + product.sCode + ")";

                                this.transcribe(sProd, false);
                            }
                        }
                    }
                }
                this.transcribe("Keycode List complete", true);
            }
            dlgConfig.Dispose();
        }


        private void button_ReadBP_Click(object sender, EventArgs e) {
            this.progressInit(2);

            UInt32 nStatus = 0;
            m_bIsReaderPresent = (Dk.Serial.isReaderReady() == 0);

            UInt32 nBlockProtect = 0;

            string sMsg = "Reading Block Protect Bits: ";
            if (isReaderAndKeyPresent(ref sMsg)) {
                if (this.m_Reader.m_bSPI) {
                    this.progressBar.Increment(1);
                    nBlockProtect = Dk.Serial.readBlockProtect(out nStatus);
                    this.progressBar.Increment(1);

                    // On failure the bits are cleared to 0 before they reach the checkboxes and the
                    // cache.
                    if (nStatus == 0) {
                        this.m_Reader.m_nBlockProtect = nBlockProtect;
                        sMsg = sMsg + m_Reader.m_sBlockProtect;

                        label_BlockProt.Text = "Block Prot: " + this.m_Reader.m_sBlockProtect;
                        progressPass();
                    } else {
                        nBlockProtect = 0;

                        sMsg = sMsg + Serial.decodeError(nStatus);
                        progressFail();
                    }
                } else {
                    sMsg += "Not SPI device";
                    progressHide();
                }
            } else {
                progressHide();
            }

            this.checkBox_BP2.Checked = ((nBlockProtect & 0x04) == 0x04);
            this.checkBox_BP1.Checked = ((nBlockProtect & 0x02) == 0x02);
            this.checkBox_BP0.Checked = ((nBlockProtect & 0x01) == 0x01);
			
            // The Checked assignments above fire checkBox_BP_CheckedChanged. Clearing the flag
            // afterwards lets the timer go back to showing the key's bits.
            m_bBPEditing = false;

            this.m_Reader.m_nBlockProtect = nBlockProtect;
            
            transcribe(sMsg, true);
        }

        private void button_WriteBP_Click(object sender, EventArgs e) {
            string sMsg = "Writing Block Protect Bits: ";
            this.progressInit(2);

            if (isReaderAndKeyPresent(ref sMsg)) {
                // BP2=0x04, BP1=0x02, BP0=0x01, so BP2 with BP0 gives 0x05.
                UInt32 nBlockProtect = (UInt32)((this.checkBox_BP2.Checked ? 0x04 : 0x00) +
                    (this.checkBox_BP1.Checked ? 0x02 : 0x00) +
                    (this.checkBox_BP0.Checked ? 0x01 : 0x00));

                this.progressBar.Increment(1);
                UInt32 nStatus =  Serial.writeBlockProtect(nBlockProtect);
                this.progressBar.Increment(1);

                if (nStatus == 0) {
                    // The cache changes only on success. After a failure m_bBPEditing stays set,
                    // so the timer leaves the user's checkbox choices alone.
                    this.m_Reader.m_nBlockProtect = nBlockProtect;
                    sMsg = sMsg + "success writing value: " + this.m_Reader.m_sBlockProtect;

                    label_BlockProt.Text = "Block Prot: " + this.m_Reader.m_sBlockProtect;
                    progressPass();
                    m_bBPEditing = false;
                } else {
                    sMsg += Serial.decodeError(nStatus);
                    progressFail();
                }
            } else {
                this.progressHide();
            }

            transcribe(sMsg, true);
        }


        private void button_Write_Click(object sender, EventArgs e) {
            string sMsg = "Writing Dalvoza device: ";
            string sFcn = "write";
            bool bSuccess = true;

            this.progressInit(2);

            // Validation must run before generatePattern, which reads the byte count and start
            // address that readDataFields sets inside it.
            this.validateRdWr(ref sMsg, sFcn, ref bSuccess);

            byte[] bufPattern = this.generatePattern(ref sMsg, ref bSuccess);
            
            if (bSuccess) {
                this.progressBar.Increment(1);
                UInt32 nStatus =  Serial.writeKey(bufPattern, m_nByteCount, m_nStartAddress);
                this.progressBar.Increment(1);

                if (nStatus == 0) {
                    sMsg += "succeeded";
                    progressPass();
                } else {
                    sMsg += Serial.decodeError(nStatus);
                    progressFail();
                }
            } else {
                this.progressHide();
            }

            transcribe(sMsg, true);
        }

        private void button_PageWrite_Click(object sender, EventArgs e) {
            string sMsg = "Page Write Dalvoza device: ";
            string sFcn = "page write";
            bool bSuccess = true;

            this.progressInit(2);

            this.validateRdWr(ref sMsg, sFcn, ref bSuccess);

            // special - requested more than page, reject
            if (m_nByteCount > m_Reader.m_nPageSize) {
                sMsg = sMsg + m_nByteCount.ToString() + " bytes requested - try " +
                              m_Reader.m_nPageSize.ToString() + " or less";
                bSuccess = false;
            }

            byte[] bufPattern = this.generatePattern(ref sMsg, ref bSuccess);

            if (bSuccess) {
                this.progressBar.Increment(1);
                UInt32 nStatus =  Serial.writePageKey(bufPattern, m_nByteCount, m_nStartAddress);
                this.progressBar.Increment(1);

                if (nStatus == 0) {
                    sMsg += "succeeded";
                    progressPass();
                } else {
                    sMsg += Serial.decodeError(nStatus);
                    progressFail();
                }
            } else {
                this.progressHide();
            }

            transcribe(sMsg, true);
        }

        private void button_FileWrite_Click(object sender, EventArgs e) {
            string sMsg = "File Write Dalvoza device: ";
            string sFcn = "file write";
            bool bSuccess = true;
            byte[] bufFile = null;
            int nFileLength = 0;

            this.progressInit(2);

            DialogResult dlrFileResult = this.openFileDialog_FileWrite.ShowDialog();
            string sPath = this.openFileDialog_FileWrite.FileName;

            string sFile = "file";
            if (dlrFileResult != DialogResult.OK) {
                sMsg = sMsg + "no file chosen";
                bSuccess = false;
            } else if (System.IO.File.Exists(sPath)) {
                // verify we can open the file
                System.IO.FileInfo fi = new System.IO.FileInfo(sPath);
                nFileLength = (int) fi.Length;
                sFile = fi.Name;

                // synchronize user input
                this.textBox_ByteCount.Text = nFileLength.ToString(this.checkBox_HexByteCount.Checked ? "X" : "");
            } else {
                sMsg = sMsg + "file " + sPath + " not found";
                bSuccess = false;
            }

            this.validateRdWr(ref sMsg, sFcn, ref bSuccess);

            if (bSuccess) {
                bufFile = new byte[nFileLength];
                try {
                    System.IO.FileStream iFile = System.IO.File.OpenRead(sPath);
                    iFile.Read(bufFile, 0, nFileLength);
                    iFile.Close();
                } catch (System.Exception) {
                    sMsg = sMsg + "file " + sPath + " was not readable";
                    bSuccess = false;
                }
            }

            if (bSuccess) {
                this.progressBar.Increment(1);
                UInt32 nStatus =  Serial.writeKey(bufFile, m_nByteCount, m_nStartAddress);
                this.progressBar.Increment(1);

                if (nStatus == 0) {
                    sMsg = sMsg + "wrote " + nFileLength.ToString() + " bytes from " +
                                   sFile + " starting at address 0x" + this.m_nStartAddress.ToString("X08");
                    progressPass();
                } else {
                    sMsg += Serial.decodeError(nStatus);
                    progressFail();
                }
            } else {
                this.progressHide();
            }

            transcribe(sMsg, true);
        }

        private void button_Read_Click(object sender, EventArgs e) {
            bool bSuccess = true;
            string sMsg = "Reading Dalvoza device: ";
            string sFcn = "read";
            byte[] bufPeriod = Encoding.ASCII.GetBytes(".");

            // Three steps: two around readKey and one after displaying the data.
            this.progressInit(3);
            this.validateRdWr(ref sMsg, sFcn, ref bSuccess);
            if (bSuccess) {
                byte[] bufData = new byte[m_nByteCount];

                this.progressBar.Increment(1);
                UInt32 nStatus = Serial.readKey(bufData, m_nByteCount, m_nStartAddress);
                this.progressBar.Increment(1);

                if (checkBox_HexTranscript.Checked) {
                    this.dispHexData(bufData, m_nByteCount, m_nStartAddress);
                } else {
                    for (UInt32 i = 0; i < m_nByteCount; i++) {
                        // NUL bytes are replaced with '.' in the text transcript.
                        if (bufData[i] == 0x00) {
                            bufData[i] = bufPeriod[0];
                        }
                    }
                    transcribe(Encoding.ASCII.GetString(bufData), true);
                }

                this.progressBar.Increment(1);
                if (nStatus == 0) {
                    sMsg += "succeeded";
                    this.progressPass();
                } else {
                    sMsg += Serial.decodeError(nStatus);
                    this.progressFail();
                }
            } else {
                this.progressHide();
            }

            transcribe(sMsg, true);
        }

        private void button_Verify_Click(object sender, EventArgs e) {
            string sMsg = "Verifying Dalvoza device data: ";
            string sFcn = "verify";
            bool bSuccess = true;

            progressInit(3);

            this.validateRdWr(ref sMsg, sFcn, ref bSuccess);
            // Uses the same pattern rules as Write, so identical fields reproduce the written
            // bytes.
            byte[] bufPattern = this.generatePattern(ref sMsg, ref bSuccess);

            if (bSuccess) {
                byte[] bufData = new byte[this.m_nByteCount];
                this.progressBar.Increment(1);
                UInt32 nStatus =  Serial.readKey(bufData, this.m_nByteCount, this.m_nStartAddress);
                this.progressBar.Increment(1);

                if (nStatus == 0) {
                    bool bEqual = true;
                    // i is declared outside the loop so the first mismatch index is still
                    // available after break.
                    int i = 0;
                    for (i = 0; i < m_nByteCount; i++) {
                        if (bufData[i] != bufPattern[i]) {
                            bEqual = false;
                            break;
                        }
                    }
                    this.progressBar.Increment(1);

                    // Stop comparing on first fail
                    if (bEqual) {
                        sMsg += "matched expected pattern";
                        progressPass();
                    } else {
                        // The address is start plus index: start 0x100 with a mismatch at index 3
                        // reports 0x00000103.
                        sMsg = sMsg + "data " + bufData[i].ToString("X2") + " expected " +
                                      bufPattern[i].ToString("X2") + " at address 0x" +
                                      (i + this.m_nStartAddress).ToString("X08");
                        progressFail();
                    }
                } else {
                    sMsg += Serial.decodeError(nStatus);
                    progressFail();
                }
            } else {
                this.progressHide();
            }

            transcribe(sMsg, true);
        }

        private void button_WriteExtended_Click(object sender, EventArgs e) {
            byte[] bufHexLimits = Encoding.ASCII.GetBytes("09AF");
            byte symLo0 = bufHexLimits[(int)eHexLimits.e0];
            byte symLo9 = bufHexLimits[(int)eHexLimits.e9];
            byte symHiA = bufHexLimits[(int)eHexLimits.eA];
            byte symHiF = bufHexLimits[(int)eHexLimits.eF];

            bool hexFlag = this.checkBox_HexExtendedData.Checked;

            // The typed count is saved so it can be restored if the hex check fails.
            this.readDataFields();
            UInt32 nSaveByteCount = this.m_nByteCount;
            int nExtended = this.textBox_ExtendedData.Text.Length;

            byte[] bufExt = null;
            if (hexFlag) {
                // Hex digits are upper-cased so one A..F range test covers both cases. A NUL byte
                // is appended after the digits; the validation loop stops before it.
                bufExt = Encoding.ASCII.GetBytes(this.textBox_ExtendedData.Text.ToUpper() + "\0");
            } else {
                bufExt = Encoding.ASCII.GetBytes(this.textBox_ExtendedData.Text);
            }

            string sMsg = "Extended Write Dalvoza device: ";
            string sFcn = "extended write";
            bool bSuccess = true;

            if (hexFlag) {
                // Hex mode writes nibbles, so the count rounds up: 5 digits give 3 bytes. The
                // count box is rewritten before validateRdWr so the range check uses this length.
                this.textBox_ByteCount.Text = ((nExtended + 1) / 2).ToString(this.checkBox_HexByteCount.Checked ? "X" : "");
            } else {
                this.textBox_ByteCount.Text = nExtended.ToString(this.checkBox_HexByteCount.Checked ? "X" : "");
            }

            this.progressInit(2);

            this.validateRdWr(ref sMsg, sFcn, ref bSuccess);

            if (bSuccess) {
                UInt32 nStatus = 0;
	            this.progressBar.Increment(1);
                if (hexFlag) {
                    // validate string fits type hex
                    bool bAllOk = true;
                    for (int i = 0; i < nExtended; i++) {
                        if ( ((bufExt[i] < symLo0) || (bufExt[i] > symLo9))
                          && ((bufExt[i] < symHiA) || (bufExt[i] > symHiF))) {
                            bAllOk = false;
                            break;
                        }
                    }

                    if (bAllOk) {
                        nStatus = Dk.Serial.writeHexKey(bufExt, this.m_nByteCount, this.m_nStartAddress);
                    } else {
                        sMsg = sMsg + "not all data is hex: ";
                        nStatus = 23;
                        this.textBox_ByteCount.Text = nSaveByteCount.ToString(this.checkBox_HexByteCount.Checked ? "X" : "");
                    }
                } else {
                    nStatus = Serial.writeKey(bufExt, this.m_nByteCount, this.m_nStartAddress);
                }
                this.progressBar.Increment(1);
                
                if (nStatus == 0) {
                    sMsg = sMsg + "wrote " + nExtended.ToString() + (hexFlag ? " hex nibbles": " bytes") +
                        " from Extended Data starting at address 0x" + this.m_nStartAddress.ToString("X08");
                    progressPass();
                } else {
                    sMsg += Serial.decodeError(nStatus);
                    progressFail();
                }

            } else {
                this.progressHide();
            }

            transcribe(sMsg, true);
        }

        private void button_SectorErase_Click(object sender, EventArgs e) {
            this.progressInit(2);
            // The sector number is always parsed as decimal; empty or non-numeric text is refused
            // below. Sector N starts at N × sector size: with 4096-byte sectors, sector 2 covers
            // 8192..12287.
            UInt32 nSector = 0;
            bool bSector = UInt32.TryParse(this.textBox_SectorNo.Text, out nSector);
            UInt32 nStartAddress = nSector * this.m_Reader.m_nSectorSizeBytes;
            string sMsg = "Sector " + nSector.ToString() + " starting at address " + nStartAddress.ToString() + " erasing "  + m_Reader.m_nSectorSizeBytes + " bytes: ";
            UInt32 nEndAddress = nStartAddress + this.m_Reader.m_nSectorSizeBytes - 1;

            // The sector is rejected if its last byte would fall at or beyond the device size.
            if (!bSector) {
                this.progressHide();
                sMsg = "Invalid sector number: " + this.textBox_SectorNo.Text;
            } else if (nEndAddress >= this.m_Reader.m_nSizeBytes) {
                this.progressHide();
                sMsg = sMsg + "exceeded device address range";
            } else {
                this.progressBar.Increment(1);

                UInt32 nStatus =  Serial.eraseSector(nStartAddress);

                this.progressBar.Increment(1);
                
                if (nStatus == 0) {
                    sMsg += "succeeded";
                    progressPass();
                } else {
                    sMsg = sMsg + Serial.decodeError(nStatus);
                    progressFail();
                }
            }

            transcribe(sMsg, true);
        }

        private void button_BulkErase_Click(object sender, EventArgs e) {
            this.progressInit(2);
            string sMsg = "Bulk Erase: ";
            this.progressBar.Increment(1);
            UInt32 nStatus =  Serial.eraseKey();
            this.progressBar.Increment(1);
            
            if (nStatus == 0) {
                sMsg += "succeeded";
                progressPass();
            } else {
                sMsg += Serial.decodeError(nStatus);
                progressFail();
            }

            transcribe(sMsg, true);
        }

        private void button_ScreenErase_Click(object sender, EventArgs e) {
            this.transcript.Clear();
            transcribe("Transcript Window:", true);
            this.progressHide();
        }

        /// <summary>
        /// Reads "keycodes.xml" from the current directory, nesting keycodes &gt; keytype &gt;
        /// family &gt; product. Each family joins the most recently read keytype, and each product
        /// the most recent family, so document order defines the tree. A family before any keytype,
        /// or a product before any family, has nothing to attach to.
        /// </summary>
        private void readKeycodes() {
            System.Xml.XmlReaderSettings opts = new System.Xml.XmlReaderSettings();
            opts.IgnoreWhitespace = true;
            opts.IgnoreComments = true;

            System.Xml.XmlReader reader = System.Xml.XmlReader.Create("keycodes.xml", opts);

            this.m_keycodes = new List<Keytype>();
            Keytype keytype = null;
            Family family = null;
            Product product = null;

            while (reader.Read()) {
                if (reader.NodeType == System.Xml.XmlNodeType.Element) {
                    string node = reader.Name;
                    if (node == "keycodes") {
                        // one of these
                    } else if (node == "keytype") {
                        // A keytype with no name attribute is not created, so the families that
                        // follow it join the previous keytype.
                        if (reader.MoveToAttribute("name")) {
                            keytype = new Keytype();
                            keytype.sName = reader.Value;

                            this.m_keycodes.Add(keytype);
                        }
                    } else if (node == "family") {
                        family = new Family();
                        if (reader.MoveToAttribute("name")) {
                            family.sName = reader.Value;
                        }

                        if (reader.MoveToAttribute("shape")) {
                            family.sShape = reader.Value;
                        }

                        if (reader.MoveToAttribute("voltage")) {
                            family.sVoltage = reader.Value;
                        }

                        keytype.addFamily(family);
                    } else if (node == "product") {
                        product = new Product();
                        if (reader.MoveToAttribute("name")) {
                            product.sName = reader.Value;
                        }

                        if (reader.MoveToAttribute("code")) {
                            product.sCode = reader.Value;
                        }

                        if (reader.MoveToAttribute("released")) {
                            // Only the exact text "true" marks a product as released.
                            if (reader.Value == "true") {
                                product.bReleased = true;
                            } else {
                                product.bReleased = false;
                            }
                        }

                        family.addProduct(product);
                    }
                }
            }
            reader.Close();
        }

        // Show will pop a Frame after window has been created!
        private void timer_Tick(object sender, EventArgs e) {
            // The flag is cleared before setConfig opens its modal dialog. Ticks that arrive while
            // ShowDialog pumps messages then go to polling and cannot open a second dialog.
            if (!m_bInitializing) {
                this.readSystemState();
                this.updateGUI();
            }
            else {
                this.m_bInitializing = false;
                this.setConfig();
            }
        }

        /// <summary>
        /// Fires for programmatic changes as well as clicks. Code that sets Checked must clear
        /// m_bBPEditing afterwards.
        /// </summary>
        private void checkBox_BP_CheckedChanged(object sender, EventArgs e) {
            m_bBPEditing = true;
        }
    }
}
