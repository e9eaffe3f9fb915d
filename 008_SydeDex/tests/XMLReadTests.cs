/*
 * Round-trips regedit.xml through XMLRead. Reading decrypts SName, DBName, DBUser and DBPass into
 * a connection string and static fields, and takes isRemember as plain text. Writing encrypts the
 * static fields back into those nodes and leaves the other nodes untouched. Each test uses its own
 * temporary file and deletes it in finally.
 */
using System.IO;
using System.Linq;
using System.Xml;
using SydeDex;
using Xunit;

public class XMLReadTests
{
    [Fact]
    public void ReadsTheServerSettingsOfRegeditXml()
    {
        var aes = new AES();
        string path = Path.GetTempFileName();
        File.WriteAllText(path, "<?xml version=\"1.0\" encoding=\"utf-8\"?><item><HardID></HardID><isRemember>true</isRemember>" +
            "<SName>" + aes.Encrypt("127.0.0.1") + "</SName><DBName>" + aes.Encrypt("Heng9") + "</DBName>" +
            "<DBUser>" + aes.Encrypt("sa") + "</DBUser><DBPass>" + aes.Encrypt("pw") + "</DBPass></item>");
        try
        {
            new XMLRead().xmlWAndR(path);
            // The connection string must match this exact order and format, with a trailing
            // semicolon.
            Assert.Equal("server=127.0.0.1;database=Heng9;uid=sa;pwd=pw;", XMLRead.SQLconn_str);
            Assert.Equal("Heng9", XMLRead.database);
            Assert.Equal("true", XMLRead.isRemember);
        }
        finally { File.Delete(path); }
    }

    [Fact]
    public void WritesTheChangedServerSettingsBackEncryptedAndLeavesTheOtherItems()
    {
        var aes = new AES();
        string path = Path.GetTempFileName();
        File.WriteAllText(path, "<?xml version=\"1.0\" encoding=\"utf-8\"?><item><User>admin</User><isRemember></isRemember>" +
            "<SName></SName><DBName></DBName><DBUser></DBUser><DBPass></DBPass></item>");
        try
        {
            // XMLRead's fields are static, so these values stay set after the test.
            XMLRead.isRemember = "true";
            XMLRead.server = "10.0.0.5";
            XMLRead.database = "Heng9";
            XMLRead.Suid = "sa";
            XMLRead.Spwd = "pw";
            new XMLRead().writeXML(path);
            var doc = new XmlDocument();
            doc.Load(path);
            // Child texts are compared in document order: User unchanged, isRemember plain, and
            // the four server values encrypted. The comparison holds only because AES.Encrypt
            // gives the same text for the same input.
            Assert.Equal(new[] { "admin", "true" }.Concat(new[] { "10.0.0.5", "Heng9", "sa", "pw" }.Select(aes.Encrypt)),
                         doc["item"].ChildNodes.Cast<XmlNode>().Select(n => n.InnerText));
        }
        finally { File.Delete(path); }
    }
}
