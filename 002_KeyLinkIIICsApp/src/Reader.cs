/*
 * Decodes a five-character device configuration string into character fields, display strings and
 * numeric sizes. setVars first runs the static validate, and only an accepted string changes any
 * field; a rejected one returns silently and leaves all fields as they were. Each position is then
 * mapped through its own switch: family, memory type, voltage, page size and a size letter. The
 * size letter also gives the total bytes and, for Flash, the sector layout. The block-protect
 * properties are coupled: setting the bit count re-runs the value setter so the masked value and
 * its "x y z" display string match the new width.
 */
using System;
using System.Linq;

namespace KeyLinkIIICsApp {
    public class Reader {
        /// <summary>
        /// setShape fills this in from a product family's shape text; eNoDevice is only the
        /// starting value.
        /// </summary>
        public enum eShapes { eNoDevice, eDevice, eKeyShape, eTokenShape, eBarShape, ePlugShape };
        // SeriesIII Device Configuration characters
        public string m_sConfig = "";
        public char m_cFamily = 'M';
        public char m_cMemType = 'E';
        public char m_cVoltage = '3';
        public char m_cPageSize = 'A';
        public char m_cSize = 'A';

        // Our conversion strings
        public string m_sFamilyType = "??";
        public string m_sMemoryType = "??";
        public string m_sVoltage = "??";
        public string m_sPageSize = "??";
        public string m_sBytes = "??";
        public string m_sBlockProtect = "0 0 0";

        // Our conversion integers
        public uint   m_nPageSize = 0;
        public uint   m_nVoltage = 0;
        public uint   m_nSectors = 0;
        public uint   m_nSectorSizeBytes = 0;
        public uint   m_nSizeBytes = 0;

        // Miscellaneous booleans
        public bool   m_bFlash = false;
        public bool   m_bSPI = false;
        public bool   m_bUniqueId = false;
        public bool   m_bIsConfigured = false;

        private Product   m_product = null;
        /// <summary>
        /// Combined access to device/product/family information.
        /// </summary>
        public Product    product {
            get {
                return m_product;
            }
        }

        private string  m_sShape = "";
        public string   sShape {
            get {
                return m_sShape;
            }
        }

        private eShapes m_eShape = eShapes.eNoDevice;
        public eShapes  eShape {
            get {
                return m_eShape;
            }
        }

        /// <summary>
        /// Tests run in order Plug, Bar, Token, Key and are case-sensitive, so text containing both
        /// "Bar" and "Key" becomes eBarShape, and text matching none becomes eDevice.
        /// </summary>
        private void setShape(string sShape) {
            m_sShape = sShape;
            if (sShape.Contains("Plug"))
                m_eShape = eShapes.ePlugShape;
            else if (sShape.Contains("Bar"))
                m_eShape = eShapes.eBarShape;
            else if (sShape.Contains("Token"))
                m_eShape = eShapes.eTokenShape;
            else if (sShape.Contains("Key"))
                m_eShape = eShapes.eKeyShape;
            else
                m_eShape = eShapes.eDevice;
        }

        // BP = Block Protect
        private uint    p_nBpBitCount = 0;
        /// <summary>
        /// Assigning m_nBlockProtect its own current value re-masks it and rebuilds m_sBlockProtect
        /// for the new width; e.g. value 5 with the count changed to 2 becomes 1, shown as "0 1".
        /// </summary>
        public uint     m_nBpBitCount {
            get {
                return p_nBpBitCount;
            }
            set {
                p_nBpBitCount = value;
                m_nBlockProtect = p_nBlockProtect;  // Take revalidation hit to set new display string
            }
        }

        private uint    p_nBlockProtect = 0;
        public uint     m_nBlockProtect {
            get {
                return p_nBlockProtect;
            }
            set {
                // Any count other than 2, including the initial 0, uses the 3-bit form. Bits above
                // the width are dropped: value 6 gives "1 1 0" with 3 bits and 6&3=2, shown as "1
                // 0", with 2 bits.
                if (m_nBpBitCount == 2) {
                    p_nBlockProtect = value & 3;
                    m_sBlockProtect = ((p_nBlockProtect & 2) == 2 ? "1 " : "0 ") +
                        ((p_nBlockProtect & 1) == 1 ? "1": "0");
                } else {
                    p_nBlockProtect = value & 7;
                    m_sBlockProtect = ((p_nBlockProtect & 4) == 4 ? "1 " : "0 ") +
                        ((p_nBlockProtect & 2) == 2 ? "1 " : "0 ") +
                        ((p_nBlockProtect & 1) == 1 ? "1" : "0");                        
                }
            }
        }


        /// <summary>
        /// sConfig must not be null, since validate reads its Length. An invalid string leaves
        /// every field, the product and the shape unchanged.
        /// </summary>
        public void setVars(string sConfig, Product product) {
            if (validate(sConfig)) {
                m_sConfig = sConfig;

                //--------------------------------
                // Parse out the config character
                // values into their own variables
                // for later use
                //--------------------------------
                m_cFamily   = sConfig[0];
                m_cMemType  = sConfig[1];
                m_cVoltage  = sConfig[2];
                m_cPageSize = sConfig[3];
                m_cSize     = sConfig[4];

                //--------------------------------
                // Convert some characters into
                // more readable string values
                //--------------------------------
                m_sFamilyType = "??";
                m_bSPI = false;
                switch (m_cFamily) {
                    case 'I':
                        m_sFamilyType = "I2C";
                        break;
                    case 'M':
                        m_sFamilyType = "MWire";
                        break;
                    case 'S':
                        m_sFamilyType = "SPI";
                        m_bSPI = true;
                        break;
                }

                m_sMemoryType = "??";
                m_bFlash = false;
                m_bUniqueId = false;
                switch (m_cMemType) {
                    case 'E':
                        m_sMemoryType = "EEPROM";
                        // Setting the count here also reformats m_sBlockProtect to two digits
                        // through the property setter.
                        m_nBpBitCount = 2;      // 2-bit BP supports 4 zones
                        break;
                    case 'F':
                        m_sMemoryType = "Flash";
                        m_bFlash = true;
                        break;
                    case 'O':
                        m_sMemoryType = "OTP";
                        break;
                    case 'P':
                        break;
                    case 'Q':
                        break;
                    case 'R':
                        m_sMemoryType = "FRAM";
                        break;
                    case 'S':
                        m_sMemoryType = "EEPROM Unique ID";
                        m_bUniqueId = true;
                        break;
                    case 'T':
                        m_sMemoryType = "EEPROM Addr 1";
                        break;
                }

                m_nVoltage = 0;
                m_sVoltage = "??";
                switch (m_cVoltage) {
                    case '3':
                        m_nVoltage = 3;
                        m_sVoltage = "3 volts";
                        break;
                    case '5':
                        m_nVoltage = 5;
                        m_sVoltage = "5 volts";
                        break;
                }

                m_sPageSize = "??";
                m_nPageSize = 0;
                // Letters A through G map to 4 << (letter - 'A'): 'A' gives 4 and 'G' gives 256.
                // validate limits this character to A-G.
                switch (m_cPageSize) {
                    case 'A':
                        m_sPageSize = "4 bytes";
                        m_nPageSize = 4;
                        break;
                    case 'B':
                        m_sPageSize = "8 bytes";
                        m_nPageSize = 8;
                        break;
                    case 'C':
                        m_sPageSize = "16 bytes";
                        m_nPageSize = 16;
                        break;
                    case 'D':
                        m_sPageSize = "32 bytes";
                        m_nPageSize = 32;
                        break;
                    case 'E':
                        m_sPageSize = "64 bytes";
                        m_nPageSize = 64;
                        break;
                    case 'F':
                        m_sPageSize = "128 bytes";
                        m_nPageSize = 128;
                        break;
                    case 'G':
                        m_sPageSize = "256 bytes";      // Flash device
                        m_nPageSize = 256;
                        break;
                }

                // Size is 128 doubled once for each letter past 'A': 'A' gives 128, 'K' gives
                // 131072 and 'Q' gives 8388608. validate caps the letter at 'Q'.
                uint nBytes = 128;
                if (m_cSize >= 'A' && m_cSize <= 'Z') {
                    int nExponent = (m_cSize - 'A');
                    for (int n = 0; n < nExponent; n++)
                        nBytes *= 2;
                } else {
                    nBytes = 0;
                }
                m_nSizeBytes = nBytes;
                m_sBytes = m_nSizeBytes.ToString() + " bytes";

                // Get device size and sector info for Flash devices
                m_nSectors = 0;
                m_nSectorSizeBytes = 0;
                if (m_bFlash) {
                    // For Flash, validate only allows K-Q, so m_nSectors is nonzero before the
                    // division below. This switch also sets the block-protect width, since the
                    // memory-type switch leaves it alone for 'F'.
                    switch (m_cSize) {
                        case 'K':
                        case 'L':
                            m_nSectors = 4;
                            m_nBpBitCount = 2;      // 2-bit BP supports 4 zones
                            break;
                        case 'M':
                        case 'N':
                            m_nSectors = 16;
                            m_nBpBitCount = 3;      // 3-bit BP supports 8 zones
                            break;
                        case 'O':
                            m_nSectors = 32;
                            m_nBpBitCount = 3;
                            break;
                        case 'P':
                            m_nSectors = 64;
                            m_nBpBitCount = 3;
                            break;
                        case 'Q':
                            m_nSectors = 128;
                            m_nBpBitCount = 3;
                            break;
                    }
                    // The sector size is the total bytes divided by the sector count: 'K' gives
                    // 131072/4 = 32768 and 'Q' gives 8388608/128 = 65536.
                    m_nSectorSizeBytes = m_nSizeBytes / m_nSectors;
                }
                // The product is stored even when null, but the shape is only updated for a
                // non-null product, so passing null keeps the previous shape.
                m_bIsConfigured = true;
                m_product = product;
                if( product != null ) {
                    setShape(product.family.sShape);
                }
            }
        }
        /// <summary>
        /// Any length other than 5 returns false at once. Otherwise every position is checked even
        /// after an earlier one fails. The checks are case-sensitive: "ME3AA" passes, while "SF3GA"
        /// fails because a Flash size must be K-Q.
        /// </summary>
        public static bool validate(string sConfig ) {
            bool bValid = false;

            if (sConfig.Length == 5) {
                char c0, c1, c2, c3, c4;
                bool bIsFlash = false;
                
                //  Validate the Config string
                bValid = true;
                c0 = sConfig[0];
                c1 = sConfig[1];
                c2 = sConfig[2];
                c3 = sConfig[3];
                c4 = sConfig[4];
                // Validate 0th character of the config [Family]
                switch (c0) {
                    case 'I':
                    case 'M':
                    case 'S':
                        break;
                    default:
                        bValid = false;
                        break;
                }

                // Validate 1st character of the config [Memory type]
                switch (c1) {
                    case 'E':
                    case 'F':
                    case 'O':
                    case 'R':
                    case 'S':
                    case 'T':
                        break;
                    default:
                        bValid = false;
                        break;
                }
                if (c1 == 'F') bIsFlash = true;

                // Validate 2nd character of the config [Voltage]
                switch (c2) {
                    case '3':
                    case '5':
                        break;
                    default:
                        bValid = false;
                        break;
                }

                // Validate 3rd character of the config [Page Size]
                if (c3 < 'A' || c3 > 'G') {
                    bValid = false;
                }

                // Validate 4th character of the config [Size]
                if (c4 < 'A' || c4 > 'Q') {
                    bValid = false;
                } else {
                    // Extra 4th character validation if Flash
                    if (bIsFlash) {
                        if (c4 < 'K' || c4 > 'Q') {
                            bValid = false;
                        }
                    }
                }
            }
            return bValid;
        }
    }
}
