/*
 * Encrypts byte arrays and strings with AES in CBC mode, deriving both the 256-bit key and the IV
 * from a password with SHA-1. Encrypt puts a four-character hex checksum of the plaintext in front
 * of the data before encrypting it, and Decrypt strips that checksum off and checks it again,
 * returning null on any mismatch or error. The string methods add a hex text layer on top of this.
 * StringCipher writes a four-hex-digit length prefix followed by the hex of the ciphertext, and
 * StringDeciphe reads that prefix to know how many decrypted bytes to turn back into text.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using System.Collections.Generic;
using System.Text;

namespace weltarel.Michigan.Common.Utility
{

    public class FuncDecode
    {
        public FuncDecode()
        { }


        /// <summary>
        ///  file  encryption program
        /// </summary>
        /// <param name="inData">clear data byte</param>
        /// <param name="passWord">  key</param>
        /// <returns>cipher data byte</returns>
        public byte[] FileCipher(byte[] inData, string passWord)
        {
            // The password's UTF-8 bytes are passed as the raw secret, and MakeKey and MakeIv
            // derive the actual key and IV from them.
            byte[] key = System.Text.Encoding.UTF8.GetBytes(passWord);


            return Encrypt(inData, key);
        }


        /// <summary>
        ///  data decryption of the file
        /// </summary>
        /// <param name="inData">  encrypt data stream </param>
        /// <param name="passWord">  key</param>
        /// <returns>  clear data byte</returns>
        public byte[] FileDeciphe(byte[] inData, string passWord)
        {
            byte[] key = System.Text.Encoding.UTF8.GetBytes(passWord);


            return Decrypt(inData, key);
        }


        /// <summary>
        ///  string encryption program
        /// </summary>
        /// <param name="strData">clear string</param>
        /// <param name="passWord">  key</param>
        /// <returns>cipher string</returns>
        public string StringCipher(string strData, string passWord)
        {


            byte[] data = System.Text.Encoding.UTF8.GetBytes(strData);
            byte[] key = System.Text.Encoding.UTF8.GetBytes(passWord);


            // The extra 4 counts the four ASCII checksum characters that Encrypt puts in front of
            // the data, so the stored length covers checksum plus text.
            int length = data.Length;
            length += 4;


            byte[] cipherLength = new byte[2];


            // Both branches give the same big-endian pair for lengths up to 0xffff: 0x1234 gives
            // {0x12, 0x34} and 7 gives {0x00, 0x07}. Larger lengths keep only their low 16 bits.
            if (length > 0xff)
            {
                cipherLength[1] = (byte)(length & 0xff);
                cipherLength[0] = (byte)(length >> 8);
            }
            else
            {
                cipherLength[1] = (byte)length;
                cipherLength[0] = 0;
            }


            // Example: "abc" gives length 7, so this prefix is "0007". The checksum plus text is
            // the 7 bytes "0126abc", which pads to one 16-byte block, giving 32 hex characters and
            // a 36-character result.
            string tail = CreateHexStringData(cipherLength);


            byte[] encBytes = Encrypt(data, key);
            string head = CreateHexStringData(encBytes);


            tail += head;


            return tail;
        }


        /// <summary>
        ///  string decryption of the file
        /// </summary>
        /// <param name="strData">  encrypt string </param>
        /// <param name="passWord">  key</param>
        /// <returns>  clear  string </returns>
        public string StringDeciphe(string strData, string passWord)
        {
            byte[] key = System.Text.Encoding.UTF8.GetBytes(passWord);




            // Fewer than four characters makes Substring throw. The prefix must be four hex digits
            // written by StringCipher.
            string strLength = strData.Substring(0, 4);
            int length = System.Convert.ToInt32(strLength, 16);
            // Removes the checksum characters counted in by StringCipher, so "0007" yields 3 text
            // bytes.
            length -= 4;


            strLength = strData.Substring(4);
            // CreateByteData returns null for an odd-length string. Decrypt then fails inside its
            // try block and returns null, which is passed on below.
            byte[] byteEnc = CreateByteData(strLength);


            byte[] data = Decrypt(byteEnc, key);
            if (data == null)
            {
                return (null);
            }
            // Only the first length bytes are decoded, using the count taken from the prefix
            // rather than the full decrypted array.
            strLength = System.Text.Encoding.UTF8.GetString(data, 0, length);
            return strLength;
        }


        /// <summary>
        ///  key generating function
        /// </summary>
        /// <param name="passWord">  key</param>
        /// <returns> key column</returns>
        private static byte[] MakeKey(byte[] passWord)
        {
            byte[] saltKey1 = { 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00 };
            byte[] saltKey2 = { 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00 };


            byte[] btContinuationData = new byte[passWord.Length + 9];
            byte[] btContinuationData2 = new byte[passWord.Length + 9];


            byte[] key = new byte[32];
            byte[] byteKey1;
            byte[] byteKey2;




            SHA1 sha = SHA1.Create();


            // Copies the password, then fills the last nine positions from the salt.
            for (int i = 0; i < passWord.Length + 9; i++)
            {
                if (i < passWord.Length)
                {
                    btContinuationData[i] = passWord[i];
                }
                else
                {
                    btContinuationData[i] = saltKey1[i - passWord.Length];
                }
            }


            byteKey1 = sha.ComputeHash(btContinuationData);




            for (int i = 0; i < passWord.Length + 9; i++)
            {
                if (i < passWord.Length)
                {
                    btContinuationData2[i] = passWord[i];
                }
                else
                {
                    btContinuationData2[i] = saltKey2[i - passWord.Length];
                }
            }


            byteKey2 = sha.ComputeHash(btContinuationData2);




            // Positions 0 to 19 come from byteKey1 and positions 20 to 31 come from
            // byteKey2[0..11].
            for (int i = 0; i < 32; i++)
            {
                if (i < 20)
                {
                    key[i] = byteKey1[i];
                }
                else
                {
                    key[i] = byteKey2[i - 20];
                }
            }


            return key;
        }


        /// <summary>
        ///  IV data is generated
        /// </summary>
        /// <param name="passWord">  key</param>
        /// <returns> returns IV</returns>
        private static byte[] MakeIv(byte[] passWord)
        {
            byte[] saltIV = new byte[] { 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00 };


            byte[] btContinuationData = new byte[passWord.Length + 8];
            byte[] iv = new byte[16];
            byte[] byteIv;
            SHA1 sha = SHA1.Create();


            for (int i = 0; i < passWord.Length + 8; i++)
            {
                if (i < passWord.Length)
                {
                    btContinuationData[i] = passWord[i];
                }
                else
                {
                    btContinuationData[i] = saltIV[i - passWord.Length];
                }
            }


            byteIv = sha.ComputeHash(btContinuationData);


            for (int i = 0; i < 16; i++)
            {
                iv[i] = byteIv[i];
            }


            return iv;
        }


        /// <summary>
        ///  data encryption
        /// </summary>
        /// <param name="bytesIn"> encrypted array byte</param>
        /// <param name="bytesKey"> key</param>
        /// <returns>  encrypt after  array byte</returns>
        public static byte[] Encrypt(byte[] bytesIn, byte[] bytesKey)
        {
            RijndaelManaged aesEncryption = new RijndaelManaged();


            aesEncryption.Key = MakeKey(bytesKey);
            aesEncryption.IV = MakeIv(bytesKey);
            aesEncryption.Mode = CipherMode.CBC;


            // Four uppercase hex characters that Decrypt reads back as the first four plaintext
            // bytes.
            string cksum = MakeCheckSum(bytesIn);




            byte[] cksData = Encoding.ASCII.GetBytes(cksum);


            MemoryStream ms = new MemoryStream();
            ms.Write(cksData, 0, cksData.Length);
            ms.Write(bytesIn, 0, bytesIn.Length);
            byte[] bytesCont = ms.ToArray();


            MemoryStream cipherStream = new MemoryStream();
            ICryptoTransform encrypt = aesEncryption.CreateEncryptor();
            CryptoStream cryptoStream = new CryptoStream(cipherStream, encrypt, CryptoStreamMode.Write);
            cryptoStream.Write(bytesCont, 0, bytesCont.Length);
            // FlushFinalBlock writes the padded last block. Without it, cipherStream would be
            // missing the final block.
            cryptoStream.FlushFinalBlock();


            byte[] data = cipherStream.ToArray();
            cryptoStream.Close();
            cipherStream.Close();
            return data;
        }


        /// <summary>
        ///  data decryption
        /// </summary>
        /// <param name="bytesIn"> encrypted data </param>
        /// <param name="bytesKey"> key</param>
        /// <returns>  clear data </returns>
        public static byte[] Decrypt(byte[] bytesIn, byte[] bytesKey)
        {
            try
            {
                RijndaelManaged aesEncryption = new RijndaelManaged();


                aesEncryption.Key = MakeKey(bytesKey);
                aesEncryption.IV = MakeIv(bytesKey);
                aesEncryption.Mode = CipherMode.CBC;


                MemoryStream ms = new MemoryStream(bytesIn);


                ICryptoTransform decrypto = aesEncryption.CreateDecryptor();
                CryptoStream cs = new CryptoStream(ms, decrypto, CryptoStreamMode.Read);


                List<byte> lb = new List<byte>();
                List<byte> lbSum = new List<byte>();
                int nCount = 0;
                byte[] btCount = new byte[1];




                // Reads one decrypted byte at a time. The first four go to lbSum as the checksum
                // text and the rest go to lb, until the stream ends or a zero byte appears.
                while (true)
                {
                    int read = cs.Read(btCount, 0, 1);


                    if (read == 0)
                        break;
                    if (btCount[0] == '\0')
                        break;
                    if (nCount >= 4)
                        lb.Add(btCount[0]);
                    else
                        lbSum.Add(btCount[0]);


                    nCount++;
                }


                // The data is accepted only if the stored checksum equals one recomputed over the
                // bytes read after it.
                if (Encoding.ASCII.GetString(lbSum.ToArray()) != MakeCheckSum(lb.ToArray()))
                    return null;
                return (lb.ToArray());
            }
            catch (Exception)
            {
                return null;
            }
        }


        /// <summary>
        ///  under flexible array defines the size of the use of order
        /// </summary>
        /// <param name="bytes">old arrays</param>
        /// <param name="newSize">  new size</param>
        /// <returns> new bytes array</returns>
        private static byte[] ResizeBytesArray(byte[] bytes, int newSize)
        {
            byte[] newBytes = new byte[newSize];


            if (bytes.Length <= newSize)
            {
                for (int i = 0; i < bytes.Length; i++)
                    newBytes[i] = bytes[i];
            }
            else
            {
                int j = 0;
                for (int i = 0; i < bytes.Length; i++)
                {
                    newBytes[j++] ^= bytes[i];
                    if (j >= newBytes.Length)
                        j = 0;
                }
            }


            return newBytes;
        }


        /// <summary>
        ///  checksum computes
        /// </summary>
        /// <param name="data"> data stream</param>
        /// <returns> checksum</returns>
        private static string MakeCheckSum(byte[] data)
        {
            int fSum = 0;
            for (int i = 0; i < data.Length; i++)
            {
                fSum += data[i];
                // Masking after each addition keeps the sum within 0 to 0xffff, so the hex is
                // never longer than four digits.
                fSum &= 0xffff;
            }


            string cksum = fSum.ToString("X");
            string tcksum = "";
            for (int i = cksum.Length; i < 4; i++)
            {
                tcksum += "0";
            }


            tcksum += cksum;


            return tcksum;
        }


        /// <summary>
        /// Turns each byte into two uppercase hex digits with no separator, so {0x00, 0x07} becomes
        /// "0007". Only tailStr is returned.
        /// </summary>
        private string CreateHexStringData(byte[] streamData)
        {
            string stringData = "";
            string tailStr = "";


            for (int i = 0; i < streamData.Length; i++)
            {
                string charData = String.Format("{0:X2}", streamData[i]);
                stringData += String.Format("{0} ",       charData);


                tailStr += charData;
            }
            return tailStr;


        }


        /// <summary>
        /// Reverses CreateHexStringData by reading two hex digits per byte. Odd-length input
        /// returns null, and non-hex characters make Convert.ToByte throw.
        /// </summary>
        private byte[] CreateByteData(string hexString)
        {


            if (hexString.Length % 2 != 0)
                return null;


            byte[] data = new byte[hexString.Length / 2];


            for (int i = 0; i < hexString.Length; i += 2)
            {
                data[i / 2] = System.Convert.ToByte(hexString.Substring(i, 2), 16);
            }


            return (data);




        }
    }
}
