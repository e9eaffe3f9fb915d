using System.IO;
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
            Assert.Equal("server=127.0.0.1;database=Heng9;uid=sa;pwd=pw;", XMLRead.SQLconn_str);
            Assert.Equal("Heng9", XMLRead.database);
            Assert.Equal("true", XMLRead.isRemember);
        }
        finally { File.Delete(path); }
    }
}
