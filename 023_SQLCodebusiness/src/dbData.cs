using System.Collections.Generic;
using SQLCode_Data;
using System.Data;

namespace SQLCode_business
{
    /// <summary>
    /// Thin facade over DBExecute: each method forwards its arguments unchanged and returns
    /// whatever the data layer returns. The properties are not read by any method here, so callers
    /// must pass connection settings explicitly on every call.
    /// </summary>
    public class dbData
    {
        /// <summary>
        /// One DBExecute per dbData instance; every request from this object goes through it.
        /// </summary>
        private DBExecute DBdata = new DBExecute();
		//数据库名称
        private string dbname;
        /// <summary>
		/// 数据库名称
		/// </summary>
		public string dbName
        {
            get { return dbname; }
            set { dbname = value; }
        }
		//服务器名称
        private string serverID;
        /// <summary>
		/// 服务器名称
		/// </summary>
		public string ServerID
        {
            get { return serverID; }
            set { serverID = value; }
        }
		//用户名
        private string username;
        /// <summary>
		/// 用户名
		/// </summary>
		public string userName
        {
            get { return username; }
            set { username = value; }
        }
		//密码
        private string password;
        /// <summary>
		/// 密码
		/// </summary>
		public string Password
        {
            get { return password; }
            set { password = value; }
        }
		//SQL
        private string sql;
        /// <summary>
		/// SQL
		/// </summary>
		public string SQL
        {
            get { return sql; }
            set { sql = value; }
        }
		//mdf文件路径
		private string mdfPath;
		/// <summary>
		/// Stored only; AttachDBMExcute takes its own mdfPath argument rather than reading this
		/// property.
		/// </summary>
		public string MdfPath
		{
			get { return mdfPath; }
			set { mdfPath = value; }
		}
		//ldf文件路径
		private string ldfPath;
		/// <summary>
		/// Stored only; AttachDBMExcute takes its own ldfPath argument rather than reading this
		/// property.
		/// </summary>
		public string LdfPath
		{
			get { return ldfPath; }
			set { ldfPath = value; }
		}
		//判断是SQL2000/2005（0/1）
		private int flag;
		/// <summary>
		/// Not checked here, so any int is passed on to the data layer as is. The field comment
		/// gives 0 for SQL2000 and 1 for SQL2005.
		/// </summary>
		public int Flag {
			get { return flag; }
			set { flag = value; }
		}
		/// <summary>
        /// 获得数据库名称
        /// </summary>
        /// <param name="serverID"></param>
        /// <param name="username"></param>
        /// <param name="password"></param>
        /// <param name="flag"></param>
        /// <returns></returns>
        public List<string> GetDB(string serverID, string username, string password, int flag)
        {
            return DBdata.GetDB(serverID, username, password, flag);
        }
		/// <summary>
        /// 获得数据表名称
        /// </summary>
        /// <param name="serverID"></param>
        /// <param name="username"></param>
        /// <param name="password"></param>
        /// <param name="dbname"></param>
        /// <param name="flag"></param>
        /// <returns></returns>
        public List<string> GetTab(string serverID, string username, string password, string dbname, int flag)
        {
            return DBdata.GetTab(serverID, username, password, dbname, flag);
        }
		/// <summary>
		/// 建立连接
		/// </summary>
		/// <param name="serverID"></param>
		/// <param name="username"></param>
		/// <param name="password"></param>
		/// <param name="sql"></param>
		/// <param name="dbname"></param>
		/// <param name="flag"></param>
		/// <returns></returns>
		public DataSet ExecuteQuery(string serverID, string username, string password, string sql, string dbname, int flag)
		{
			return DBdata.ExecuteQuery(serverID, username, password, sql, dbname, flag);
		}
		/// <summary>
        /// 获得驱动器
        /// </summary>
        /// <param name="serverID"></param>
        /// <param name="username"></param>
        /// <param name="password"></param>
        /// <param name="flag"></param>
        /// <returns></returns>
        public List<string> getDrive(string serverID, string username, string password, int flag)
        {
            return DBdata.getDrive(serverID, username, password, flag);
        }
		public string getVersion(string serverID, string username, string password, int flag)
		{
			return DBdata.getVersion(serverID, username, password, flag);
		}
		/// <summary>
		/// 获得路径
		/// </summary>
		/// <param name="serverID"></param>
		/// <param name="username"></param>
		/// <param name="password"></param>
		/// <param name="path"></param>
		/// <param name="flag"></param>
		/// <returns></returns>
		public DataSet getFile(string serverID, string username, string password, string path, int flag)
		{
			// Returns a DataSet describing path as produced by the data layer; nothing is filtered
			// here.
			return DBdata.getFile(serverID, username, password, path, flag);
		}
		/// <summary>
		/// 附加数据库
		/// </summary>
		/// <param name="serverID"></param>
		/// <param name="username"></param>
		/// <param name="password"></param>
		/// <param name="dbname"></param>
		/// <param name="mdfPath"></param>
		/// <param name="ldfPath"></param>
		/// <param name="flag"></param>
        public void AttachDBMExcute(string serverID, string username, string password, string dbname, string mdfPath, string ldfPath, int flag)
		{
            // Returns nothing, so any failure from the data layer reaches the caller only as an
            // exception.
            DBdata.AttachDBMExcute(serverID, username, password, dbname, mdfPath, ldfPath, flag);
        }
		/// <summary>
		/// 删除数据库
		/// </summary>
		/// <param name="serverID"></param>
		/// <param name="username"></param>
		/// <param name="password"></param>
		/// <param name="dbname"></param>
		/// <param name="flag"></param>
		/// <returns></returns>
		public int DeleteDBExcute(string serverID, string username, string password, string dbname, int flag)
		{
			// The int result is passed through without interpretation; its meaning is defined by
			// DBExecute.DeleteDBExcute.
			return DBdata.DeleteDBExcute(serverID, username, password, dbname, flag);
		}
		/// <summary>
		/// 判断文件是否存在
		/// </summary>
		/// <param name="serverID"></param>
		/// <param name="username"></param>
		/// <param name="password"></param>
		/// <param name="path"></param>
		/// <param name="flag"></param>
		/// <returns></returns>
		public int FileExeist(string serverID, string username, string password, string path, int flag)
		{
			// The int result is returned as is, not converted to bool, so callers must follow the
			// data layer's encoding.
			return DBdata.FileExeist(serverID, username, password, path, flag);
		}
		/// <summary>
		/// 获得服务器名称
		/// </summary>
		/// <param name="serverID"></param>
		/// <param name="username"></param>
		/// <param name="password"></param>
		/// <param name="flag"></param>
		/// <returns></returns>
		public string getServer(string serverID, string username, string password, int flag)
		{
			return DBdata.getServer(serverID, username, password, flag);
		}
		/// <summary>
        /// 执行SQL语句
        /// </summary>
        /// <param name="dbname"></param>
        /// <param name="sql"></param>
        public int ExecuteSql(string serverID, string username, string password, string sql, string dbname, int flag)
        {
            // The sql text is forwarded unchanged, with no parameters or validation at this layer.
            return DBdata.ExecuteSql(serverID, username, password, sql, dbname, flag);
        }
    }
}
