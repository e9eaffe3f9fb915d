/*
 * Wraps three StdCall exports of HisInterface.dll. The constructor initializes the native side
 * with a config path. Query sends a command and input XML and reads the reply as an ANSI string
 * from an unmanaged buffer. Dispose, also reached from the finalizer, uninitializes the native
 * side. A nonzero native code becomes a HisException whose message comes from
 * GetHisResultErrorMessage.
 */
using System;
using System.Runtime.InteropServices;

namespace QueryInterface.Adapter
{
    /// <summary>
    /// 结果码
    /// </summary>
    public enum HisResult
    {
        /// <summary>
        /// Each value equals a code the native calls return, and the member name is used as the
        /// exception message for that code.
        /// </summary>
        成功 = 0,
        失败 = -1,
        获取参数失败 = 7,
        参数无效 = 8,
        连接失败 = 9,
    }

    public class HisInterface:IDisposable//工作类HisInterface
    {
        /// <summary>
        /// No CharSet is given, so the string arguments are marshalled with the DllImport default,
        /// ANSI.
        /// </summary>
        [DllImport("HisInterface.dll", EntryPoint = "Init", CallingConvention = CallingConvention.StdCall)]
        private static extern int Initialize(string configPath);
        //输入参数is string 类型config文件的路径

        [DllImport("HisInterface.dll", EntryPoint = "SendEmr", CallingConvention = CallingConvention.StdCall)]
        private static extern int SendEmr(string command, string input, IntPtr output);//只有一个输出IntPtr

        [DllImport("HisInterface.dll", EntryPoint = "UnInit", CallingConvention = CallingConvention.StdCall)]//Uninitialize函数没有参数
        private static extern int Uninitialize();

        public HisInterface(string configPath)//构造函数用传入的config路径初始化接口
        {  //构造函数存在初始化，如果初始化失败则抛出一个异常
         //返回0：成功；
          //返回-1：失败；
        //返回 7：获取参数失败；
         //返回 8：参数无效；
          //返回 9：连接失败；
            int outPut = Initialize(configPath);
            // Any nonzero code aborts construction, so no instance exists after a failed Init.
            if (outPut != 0)
            {
                throw new HisException(GetHisResultErrorMessage(outPut), outPut);
            }
        }

        public string Query(string command, string inputXml)
        {
            // SendEmr is given no buffer length, so these two sizes are the only bound on the
            // reply text: 64,000,000 bytes for JB02 and 8,000,000 bytes for every other command.
            IntPtr ptr = IntPtr.Zero;//分配输出缓冲区的内存

            if (command == "JB02")
                ptr = Marshal.AllocHGlobal(64000000);
            else
                ptr = Marshal.AllocHGlobal(8000000);

            var outPut = SendEmr(command, inputXml, ptr);
            if (outPut == 0)
            {
                // PtrToStringAnsi copies up to the first null byte, and only then is the buffer
                // freed.
                string result = Marshal.PtrToStringAnsi(ptr);
                Marshal.FreeHGlobal(ptr);
                return result;
            }
            // The failure path frees the buffer before throwing, so both exits release it.
            Marshal.FreeHGlobal(ptr);
            throw new HisException(GetHisResultErrorMessage(outPut), outPut);
        }

        /// <summary>
        /// Codes -1, 7, 8 and 9 are cast to HisResult and yield the member name, 0 yields an empty
        /// string, and any other code yields a fixed text.
        /// </summary>
        private string GetHisResultErrorMessage(int hisResult)
        {
            string msg = "";
            switch (hisResult)
            {
                case 0: return "";
                case -1: 
                case 7:
                case 8:
                case 9: {
                    var e = (HisResult)Enum.ToObject(typeof(HisResult), hisResult); msg = e.ToString(); break;
                }
                default: msg = "HisInterface.dll返回值超出预期"; break;
            }
            return msg;
        }

        /// <summary>
        /// Any exception from UnInit is swallowed. SuppressFinalize runs in finally, so after an
        /// explicit Dispose the finalizer does not call UnInit again.
        /// </summary>
        public void Dispose()
        {
            try
            {
                Uninitialize();
            }
            catch (Exception)
            {

            }
            finally
            {
                GC.SuppressFinalize(this);
            }
        }

        ~HisInterface()
        {
            Dispose();
        }
    }

}
