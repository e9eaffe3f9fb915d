/*
 * Exception whose Result property holds the integer code given to the constructor; only the
 * constructor sets it.
 */
using System;

namespace QueryInterface.Adapter
{
    /// <summary>
    /// HisInterface.dll 返回非0结果码时抛出；Result 为原结果码（见 HisResult）
    /// </summary>
    public class HisException : Exception
    {
        public HisException(string message, int result)
            : base(message)
        {
            Result = result;
        }

        public int Result { get; private set; }
    }
}
