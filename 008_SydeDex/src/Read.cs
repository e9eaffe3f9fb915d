/*
 * Loads and saves a settings XML file whose root is "item", moving each child element's value to
 * or from static fields on XMLRead that the rest of the program shares. xmlWAndR decrypts most
 * values with AES and builds SQLconn_str from the server, database, user and password elements in
 * the order they appear. writeXML reloads the same file, overwrites each known element from the
 * static fields, and saves it back. AES uses Rijndael in ECB mode with PKCS7 padding and Base64
 * text, so reading and writing must use the same key, which both methods get from the default
 * constructor.
 */
using System;
using System.Text;
using System.Xml;
using System.Security.Cryptography;

namespace SydeDex
{
    public class XMLRead
    {
        /// <summary>
        /// 連線字串
        /// </summary>
        public static string SQLconn_str = "";
        /// <summary>
        /// 使用者
        /// </summary>
        public static string username = "";
        /// <summary>
        /// 密碼
        /// </summary>
        public static string uPwd = "";
        /// <summary>
        /// 主機位置
        /// </summary>
        public static string server = "";
        /// <summary>
        /// DATABASE名稱
        /// </summary>
        public static string database = "";
        /// <summary>
        /// DATABASE使用者
        /// </summary>
        public static string Suid = "";
        /// <summary>
        /// DATABASE密碼
        /// </summary>
        public static string Spwd = "";
        /// <summary>
        /// 保存密碼
        /// </summary>
        public static string isRemember = "";

        /// <summary>
        /// Each method reloads the file into this same document, so nothing carries over between
        /// calls.
        /// </summary>
        private XmlDocument xmlDoc = new XmlDocument();
        /// <summary>
        /// 讀取xml檔及設定與INI相同的變數
        /// </summary>
        /// <param name="xmldocname">基本設定</param>
        public void xmlWAndR(string xmldocname)
        {
            // With no resolver, Load does not fetch external DTDs or entities referenced by the
            // file.
            xmlDoc.XmlResolver = null;
            xmlDoc.Load(xmldocname);
            //創建根節點 
            XmlNode rootNode = xmlDoc.SelectSingleNode("item");
            //取得 [item]底下所有的儲存點 
            XmlNodeList xml_list = rootNode.ChildNodes;
            foreach (XmlNode xml in xml_list)
            {
                // Empty elements are skipped, so the matching static field keeps whatever value it
                // already had.
                if (xml.InnerText != "" && xml.InnerText != null)
                {
                    AES aes = new AES();
                    switch (xml.Name)
                    {
                        case "isRemember":
                            XMLRead.isRemember = xml.InnerText;
                            break;
                        // SName resets SQLconn_str, while the three cases below append to it, so
                        // SName must come before them in the file or their parts are lost. With
                        // SName, DBName, DBUser and DBPass in that order, the result is
                        // "server=s;database=d;uid=u;pwd=p;".
                        case "SName":
                            XMLRead.server = aes.Decrypt(xml.InnerText);
                            XMLRead.SQLconn_str = "server=" + aes.Decrypt(xml.InnerText) + ";";
                            break;
                        case "DBName":
                            XMLRead.database = aes.Decrypt(xml.InnerText);
                            XMLRead.SQLconn_str = XMLRead.SQLconn_str + "database=" + aes.Decrypt(xml.InnerText) + ";";
                            break;
                        case "DBUser":
                            XMLRead.Suid =aes.Decrypt( xml.InnerText);
                            XMLRead.SQLconn_str = XMLRead.SQLconn_str + "uid=" + aes.Decrypt(xml.InnerText) + ";";
                            break;
                        case "DBPass":
                            XMLRead.Spwd = aes.Decrypt(xml.InnerText);
                            XMLRead.SQLconn_str = XMLRead.SQLconn_str + "pwd=" + aes.Decrypt(xml.InnerText) + ";";
                            break;
                        case "username":
                            XMLRead.username = aes.Decrypt(xml.InnerText);
                            break;
                        case "uPwd":
                            XMLRead.uPwd = aes.Decrypt(xml.InnerText);
                            break;
                    }
                }
            }
        }
        /// <summary>
        /// 將變數寫回xml檔
        /// </summary>
        /// <param name="xmldocname">基本設定</param>

        public void writeXML(string xmldocname)
        {
            xmlDoc.XmlResolver = null;
            xmlDoc.Load(xmldocname);
            //創建根節點 
            XmlNode rootNode = xmlDoc.SelectSingleNode("item");
            //取得 [item]底下所有的儲存點 
            XmlNodeList xml_list = rootNode.ChildNodes;
            AES aes = new AES();
            foreach (XmlNode xml in xml_list)
            {
                // Every child of item must be an element; a comment node, for example, makes this
                // cast throw.
                XmlElement element = (XmlElement)xml;
                switch (xml.Name)
                {
                    case "isRemember":
                        element.InnerText = XMLRead.isRemember;
                        break;
                    case "SName":
                        // Encrypting an empty string still yields 24 Base64 characters of padding,
                        // which decrypt back to "" on the next read.
                        element.InnerText = aes.Encrypt(XMLRead.server);
                        break;
                    case "DBName":
                        element.InnerText = aes.Encrypt(XMLRead.database);
                        break;
                    case "DBUser":
                        xml.InnerText = aes.Encrypt(XMLRead.Suid);
                        break;
                    case "DBPass":
                        xml.InnerText = aes.Encrypt(XMLRead.Spwd);
                        break;
                    // username and uPwd are written without Encrypt, but xmlWAndR still passes
                    // them to Decrypt, whose catch hands back text it cannot decode unchanged.
                    case "username":
                        xml.InnerText = XMLRead.username;
                        break;
                    case "uPwd":
                        // The comparison is exact and case-sensitive. Any other value empties the
                        // element, and xmlWAndR then skips it.
                        if (isRemember == "true")
                        {
                            xml.InnerText = XMLRead.uPwd;
                        }
                        else
                        {
                            xml.InnerText = "";
                        }
                        break;
                }
            }
            xmlDoc.Save(xmldocname);
        } 
    }

    public class AES
    {
        //密鑰    
        private byte[] keyArray;
        /// <summary> 
        /// AES 加密/解密(默認密鑰) 
        /// </summary> 
        public AES()
        {
            // The 32-byte UTF-8 result selects a 256-bit key.
            keyArray = UTF8Encoding.UTF8.GetBytes("12345678901234567890123456789012");
        }
        public AES(string key)
        {
            // The UTF-8 byte count must be 16, 24 or 32, or setting Key in Encrypt and Decrypt
            // throws. Multibyte characters count for more than one byte.
            keyArray = UTF8Encoding.UTF8.GetBytes(key);
        }
        /// <param name="toEncrypt">加密</param> 
        public string Encrypt(string toEncrypt)
        {
            //AES加密在此 
            byte[] toEncryptArray = UTF8Encoding.UTF8.GetBytes(toEncrypt);
            RijndaelManaged rDel = new RijndaelManaged();
            rDel.Key = keyArray;
            rDel.Mode = CipherMode.ECB;
            rDel.Padding = PaddingMode.PKCS7;
            ICryptoTransform cTransform = rDel.CreateEncryptor();
            // PKCS7 pads to the next 16-byte block, so a 5-byte input becomes 16 bytes and 24
            // Base64 characters, and a 16-byte input becomes 32 bytes and 44 characters.
            byte[] resultArray = cTransform.TransformFinalBlock(toEncryptArray, 0, toEncryptArray.Length);
            return Convert.ToBase64String(resultArray, 0, resultArray.Length);
        }
        /// <param name="toDecrypt">解密</param> 
        public string Decrypt(string toDecrypt)
        {
            try
            {
                //AES解密在此 
                byte[] toEncryptArray = Convert.FromBase64String(toDecrypt);
                RijndaelManaged rDel = new RijndaelManaged();
                rDel.Key = keyArray;
                rDel.Mode = CipherMode.ECB;
                rDel.Padding = PaddingMode.PKCS7;
                ICryptoTransform cTransform = rDel.CreateDecryptor();
                byte[] resultArray = cTransform.TransformFinalBlock(toEncryptArray, 0, toEncryptArray.Length);
                return UTF8Encoding.UTF8.GetString(resultArray);
            }
            catch (Exception)
            {
                // Any failure, whether bad Base64, a wrong block length or bad padding, returns
                // the input as it was instead of throwing.
                return toDecrypt;
            }
        }
    }
}
