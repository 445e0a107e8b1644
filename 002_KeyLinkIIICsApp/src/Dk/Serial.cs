using System;
using System.Runtime.InteropServices;
using System.Text;
using KeyLinkIIICsApp;

namespace Dk {
    /// <summary>
    /// Reaches the reader through its driver library, DKESerialDLL.dll. Each call returns the
    /// driver's status code, 0 for success, directly or through nErrorCode.
    /// </summary>
    public class Serial {
        private static readonly string[] s_errors = {
            "No error",
            "Error: No handle",
            "Error: Purge Failure",
            "Error: Configuration failure",
            "Error: Reset failure",
            "Error: Command read failure",
            "Error: Command write failure",
            "Error: Key not inserted",
            "Error: Close failure",
            "Error: Command response invalid",
            "Error: Command not supported",
            "Error: Getting ATR",
            "Error: Write disable failure",
            "Error: Write enable failure",
            "Error: Insufficient memory",
            "Error: Reader not supported",
            "Error: In check-sum",
            "Error: Key removed in write",
            "Error: Illegal addresses",
            "Error: In transmission",
            "Error: During page write",
            "Error: During page read",
            "Error: USB device not detected",
            "Error: Bad parameters",
            "Error: Function failure"
        };

        public static UInt32 closeSerial(UInt32 nHandle) {
            return DkCloseSerial(nHandle);
        }

        /// <summary>
        /// Codes 0 to 24 are driver status codes; any other value is reported with its number.
        /// </summary>
        public static string decodeError(UInt32 nErrorCode) {
            if (nErrorCode < s_errors.Length) {
                return s_errors[nErrorCode];
            }
            return "Unknown error code: " + nErrorCode.ToString();
        }

        public static UInt32 eraseKey() {
            return Dk3EraseKey();
        }

        /// <summary>
        /// The address is sent big-endian as four bytes: 0x00012345 is sent as 00 01 23 45.
        /// </summary>
        public static UInt32 eraseSector(UInt32 nAddress) {
            byte[] aBuffer = new byte[4];
            aBuffer[0] = (byte)(nAddress >> 24);
            aBuffer[1] = (byte)(nAddress >> 16);
            aBuffer[2] = (byte)(nAddress >> 8);
            aBuffer[3] = (byte)nAddress;
            return DkEraseSector(aBuffer);
        }

        /// <summary>
        /// The whole 17-byte buffer is decoded, so unused bytes stay in the string as NULs.
        /// </summary>
        public static string getDllVersion() {
            byte[] aBuffer = new byte[17];
            if (Dk3GetDLLVersion(aBuffer) == 0) {
                return Encoding.ASCII.GetString(aBuffer);
            }
            return "";
        }

        public static UInt32 isKeyInserted() {
            return Dk3IsKeyInserted();
        }

        public static UInt32 isReaderReady() {
            return DkIsReaderReady();
        }

        /// <summary>
        /// The handle is valid only when nErrorCode is 0.
        /// </summary>
        public static UInt32 openSerial(out UInt32 nErrorCode) {
            UInt32 nHandle = 0;
            nErrorCode = DkOpenSerial(0, ref nHandle, 0);
            return nHandle;
        }

        /// <summary>
        /// The pattern is bits 2 to 4 of the first byte, giving 0 to 7; a failed read gives 0.
        /// </summary>
        public static UInt32 readBlockProtect(out UInt32 nErrorCode) {
            byte[] aBuffer = new byte[1];
            nErrorCode = DkReadBlockProtectBits(aBuffer);
            if (nErrorCode == 0) {
                return (UInt32)((aBuffer[0] >> 2) & 7);
            }
            return 0;
        }

        /// <summary>
        /// On success the five ASCII bytes are handed to reader.setVars; on failure the reader is
        /// left unchanged and the result is "".
        /// </summary>
        public static string readConfig(Reader reader, out UInt32 nErrorCode) {
            string sRetValue = "";
            byte[] aBuffer = new byte[5];
            nErrorCode = Dk3ReadConfig(aBuffer);
            if (nErrorCode == 0) {
                sRetValue = Encoding.ASCII.GetString(aBuffer);
                reader.setVars(sRetValue, null);
            }
            return sRetValue;
        }

        /// <summary>
        /// The signature is the third response byte; a failed read gives 0.
        /// </summary>
        public static UInt32 readElectronicSignature(out UInt32 nErrorCode) {
            byte[] aBuffer = new byte[3];
            nErrorCode = DkReadElectronicSignature(aBuffer);
            return (nErrorCode == 0) ? aBuffer[2] : 0u;
        }

        /// <summary>
        /// The whole 257-byte buffer is decoded, so trailing NULs remain in the string.
        /// </summary>
        public static string readFWRev(out UInt32 nErrorCode) {
            byte[] aBuffer = new byte[257];
            nErrorCode = Dk3ReadFWRev(aBuffer);
            return (nErrorCode == 0) ? Encoding.ASCII.GetString(aBuffer) : "";
        }

        /// <summary>
        /// A buffer whose length differs from nSize is refused with 23 ("Bad parameters").
        /// </summary>
        public static UInt32 readKey(byte[] buffer, UInt32 nSize, UInt32 nOffset) {
            if (buffer.Length != nSize) {
                return 23;
            }
            return Dk3ReadKey(buffer, nSize, nOffset, 0);
        }

        /// <summary>
        /// The third response byte is a letter: "A" means 128 and each later letter doubles it.
        /// A non-letter or a failed read gives 0.
        /// </summary>
        public static UInt32 readKeySize(out UInt32 nErrorCode) {
            byte[] aBuffer = new byte[3];
            nErrorCode = Dk3ReadKeySize(aBuffer);
            byte nRawKeySize = (nErrorCode == 0) ? aBuffer[2] : (byte)0;
            if (nRawKeySize < 'A' || nRawKeySize > 'Z') {
                return 0;
            }
            return 128u << (nRawKeySize - 'A');
        }

        /// <summary>
        /// The six serial bytes are response bytes 2 to 7; on error all six are zero.
        /// </summary>
        public static byte[] readSerialNumber(out UInt32 nErrorCode) {
            byte[] aSerialNumber = new byte[6];
            byte[] aResponse = new byte[8];
            nErrorCode = Dk3ReadSerialNum(aResponse);
            if (nErrorCode == 0) {
                Array.Copy(aResponse, 2, aSerialNumber, 0, 6);
            }
            return aSerialNumber;
        }

        public static UInt32 resetDevice() {
            return DkResetDevice();
        }

        /// <summary>
        /// The inverse of readBlockProtect: the low three bits go to bits 2 to 4 of the first byte,
        /// so pattern 5 is sent as 0x14.
        /// </summary>
        public static UInt32 writeBlockProtect(UInt32 nBitPattern) {
            byte[] aBitPattern = new byte[3];
            aBitPattern[0] = (byte)((nBitPattern & 7) << 2);
            return DkBlockProtect(aBitPattern);
        }

        public static UInt32 writeConfig(string sConfig) {
            return Dk3WriteConfig(Encoding.ASCII.GetBytes(sConfig));
        }

        public static UInt32 writeHexKey(byte[] buffer, UInt32 nSize, UInt32 nOffset) {
            return Dk3WriteHexKey(buffer, nSize, nOffset, 0);
        }

        public static UInt32 writeKey(byte[] buffer, UInt32 nSize, UInt32 nOffset) {
            return Dk3WriteKey(buffer, nSize, nOffset, 0);
        }

        public static UInt32 writePageKey(byte[] buffer, UInt32 nSize, UInt32 nOffset) {
            return DkWritePageKey(0, buffer, nSize, nOffset, 0);
        }

        // The driver writes its results into the byte arrays passed to it.
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 DkBlockProtect(byte[] buffer);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 DkCloseSerial(UInt32 nHandle);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 Dk3EraseKey();
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 DkEraseSector(byte[] buffer);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 Dk3GetDLLVersion(byte[] buffer);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 Dk3IsKeyInserted();
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 DkIsReaderReady();
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 DkOpenSerial(UInt32 nCom, ref UInt32 pnHandle, UInt32 nBaud);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 DkReadBlockProtectBits(byte[] buffer);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 Dk3ReadConfig(byte[] buffer);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 DkReadElectronicSignature(byte[] buffer);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 Dk3ReadFWRev(byte[] buffer);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 Dk3ReadKey(byte[] buffer, UInt32 nSize, UInt32 nOffset, UInt32 nCycles);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 Dk3ReadKeySize(byte[] buffer);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 Dk3ReadSerialNum(byte[] buffer);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 DkResetDevice();
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 Dk3WriteConfig(byte[] buffer);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 Dk3WriteHexKey(byte[] buffer, UInt32 nSize, UInt32 nOffset, UInt32 nCycles);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 Dk3WriteKey(byte[] buffer, UInt32 nSize, UInt32 nOffset, UInt32 nCycles);
        [DllImport("DKESerialDLL.dll")] private static extern UInt32 DkWritePageKey(UInt32 nHandle, byte[] buffer, UInt32 nSize, UInt32 nOffset, UInt32 nCycles);
    }
}
