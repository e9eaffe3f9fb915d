/*
 * Runs SQL Server statements for a database administration tool. Each call builds its own
 * connection string from the server, credentials, database and an authentication flag, then either
 * fills a DataSet through ExecuteQuery or runs a non-query through ExecuteSql. The listing helpers
 * go through ChangeList, which runs a query and reads one column of the first result table. The
 * other helpers read the server version and name, list drives and directory entries, check whether
 * a file exists, and attach or detach databases, mostly against master. Names and paths from
 * callers are put into the SQL text only after EscapeLiteral or QuoteIdentifier has processed
 * them.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data.SqlClient;

namespace SQLCode_Data
{
    public class DBExecute
    {
        /// <summary>
        /// 执行查询并返回结果集
        /// </summary>
        /// <param name="serverID">服务器</param>
        /// <param name="username">用户名</param>
        /// <param name="password">密码</param>
        /// <param name="sql">语句</param>
        /// <param name="dbname">数据库名称</param>
        /// <param name="flag">用户验证方式 0用户名 1window身份验证</param>
        /// <returns></returns>
        public System.Data.DataSet ExecuteQuery(String serverID, String username, String password, String sql, String dbname, int flag)
        {
            System.Data.DataSet ds = new System.Data.DataSet();
            String conn;
            // Only 0 selects a SQL login; any other value, not just 1, selects Windows integrated
            // security, and username and password are then ignored.
            if (flag == 0)
            {
                conn = "server=" + serverID + "; password=" + password + "; User ID=" + username + "; Initial Catalog=" + dbname; //连接字符串
            }
            else
            {
                conn = "server=" + serverID + "; Initial Catalog=" + dbname + ";Integrated Security=True"; //连接字符串
            }
            // Fill opens and closes the connection itself, and using disposes it even when Fill
            // throws. The rows the statements affected are kept in the DataSet's RecordsAffected.
            using (SqlConnection connection = new SqlConnection(conn))
            {
                System.Data.SqlClient.SqlDataAdapter ada = new SqlDataAdapter(sql, connection);
                // k adds up the row counts from every statement in the batch that raises
                // StatementCompleted, not just the last one.
                int k = 0;
                ada.SelectCommand.StatementCompleted += (s, e) => k += e.RecordCount;
                // Fill adds one table for each result set the batch returns, so callers reading
                // Tables[0] get the first result set.
                ada.Fill(ds);
                // This runs only after Fill returns, so if Fill throws, no count is stored and the
                // exception reaches the caller.
                ds.ExtendedProperties["RecordsAffected"] = k;
            }
            return ds;
        }
        /// <summary>
        /// 执行sql语句
        /// </summary>
        /// <param name="serverID">服务器</param>
        /// <param name="username">用户名</param>
        /// <param name="password">密码</param>
        /// <param name="sql">数据库查询语句</param>
        /// <param name="dbname">数据库名</param>
        /// <param name="flag">用户验证方式</param>
        /// <returns></returns>
        public int ExecuteSql(String serverID, String username, String password, String sql, String dbname, int flag)
        {
            int k;
            String conn;
            // This builds the same connection string as ExecuteQuery, so a change to one must be
            // made in the other.
            if (flag == 0)
            {
                conn = "server=" + serverID + "; password=" + password + "; User ID=" + username + "; Initial Catalog=" + dbname; //连接字符串
            }
            else
            {
                conn = "server=" + serverID + "; Initial Catalog=" + dbname + ";Integrated Security=True"; //连接字符串
            }

            System.Data.SqlClient.SqlConnection connection = new SqlConnection(conn);

            System.Data.SqlClient.SqlCommand command = new System.Data.SqlClient.SqlCommand(sql, connection);

            connection.Open();
            try
            {
                // ExecuteNonQuery returns the rows affected by the batch; any SQL error is thrown
                // rather than returned.
                k = command.ExecuteNonQuery();
            }
            finally
            {
                // Close in finally runs whether or not ExecuteNonQuery throws; the exception still
                // reaches the caller.
                connection.Close();
            }
            return k;

        }
        /// <summary>
        /// 获取数据库
        /// </summary>
        /// <param name="serverID">服务器</param>
        /// <param name="username">用户名</param>
        /// <param name="password">密码</param>
        /// <param name="flag">用户验证方式 0用户名 1window身份验证</param>
        /// <returns></returns>
        public System.Collections.Generic.List<String> GetDB(String serverID, String username, String password, int flag)
        {
            // sysdatabases is read through master, which is why the database name is fixed here
            // and not passed in.
            String sql = "select name from sysdatabases order by name";
            String dbname = "master";
            String col = "name";
            return ChangeList(serverID, username, password, sql, dbname, col, flag);
        }
        /// <summary>
        /// 获取数据库表
        /// </summary>
        /// <param name="serverID">服务器</param>
        /// <param name="username">用户名</param>
        /// <param name="password">密码</param>
        /// <param name="flag">用户验证方式 0用户名 1window身份验证</param>
        /// <returns></returns>
        public System.Collections.Generic.List<String> GetTab(String serverID, String username, String password, String dbname, int flag)
        {
            // SysObjects belongs to each database, so this lists the user tables (xtype 'u') of
            // the database named by dbname.
            String sql = "select name  from SysObjects  where xtype='u' order by name";
            String col = "name";
            return ChangeList(serverID, username, password, sql, dbname, col, flag);
        }

        /// <summary>
        /// Returns column col of each row in the first result table as a string, in row order. No
        /// rows gives an empty list, while a batch that returns no result set makes Tables[0]
        /// throw.
        /// </summary>
        public System.Collections.Generic.List<String> ChangeList(String serverID, String username, String password, String sql, String dbname, String col, int flag)
        {
            System.Data.DataSet ds = new System.Data.DataSet();
            System.Collections.Generic.List<String> data = new System.Collections.Generic.List<String>();
            ds = ExecuteQuery(serverID, username, password, sql, dbname, flag);
            System.Data.DataTable da = ds.Tables[0];
            for (int i = 0; i < da.Rows.Count; i++)
            {
                // A DBNull cell becomes an empty string through ToString.
                data.Add(da.Rows[i][col].ToString());
            }
            return data;
        }
        /// <summary>
        /// 获取本机硬盘符
        /// </summary>
        /// <param name="serverID">服务器</param>
        /// <param name="username">用户名</param>
        /// <param name="password">密码</param>
        /// <param name="flag">用户验证方式 0用户名 1window身份验证</param>
        /// <returns></returns>
        public System.Collections.Generic.List<String> getDrive(String serverID, String username, String password, int flag)
        {
            // Each xp_fixeddrives insert is followed by an update that labels only the rows whose
            // Type is still null, so each row keeps the label for the call that added it. Then ':'
            // is added to every name, so C becomes C:. The inserts and updates return no result
            // sets, which makes the final SELECT the first table.
            String sql = "create table #fixdrv ( Name sysname NOT NULL, Size int NOT NULL, Type sysname NULL )   insert #fixdrv (Name, Size) EXECUTE master.dbo.xp_fixeddrives update #fixdrv set Type = 'Fixed' where Type IS NULL insert #fixdrv (Name, Size) EXECUTE master.dbo.xp_fixeddrives 1 update #fixdrv set Type = 'Remote' where Type IS NULL  insert #fixdrv (Name, Size) EXECUTE master.dbo.xp_fixeddrives 2  update #fixdrv set Type = 'Removable' where Type IS NULL  insert #fixdrv (Name, Size) EXECUTE master.dbo.xp_fixeddrives 3 update #fixdrv set Type = 'CD-ROM' where Type IS NULL update #fixdrv set Name = Name + ':'  SELECT Name AS [Name]  FROM  #fixdrv";
            // The alias is [Name], but the lookup still matches because DataTable falls back to a
            // case-insensitive column name when there is no exact match.
            String col = "name";
            String dbname = "master";
            return ChangeList(serverID, username, password, sql, dbname, col, flag);
        }
        public String getVersion(String serverID, String username, String password,int flag)
        {
            // The result column has no name, so the value is read by position in row 0, column 0.
            String sql = "SELECT SERVERPROPERTY('productversion')";
            String dbname = "master";
            System.Data.DataSet ds = new System.Data.DataSet();
            ds = ExecuteQuery(serverID, username, password, sql, dbname,flag);
            System.Data.DataTable da = ds.Tables[0];
            // If the query returns no rows, Rows[0] throws instead of returning an empty string.
            return da.Rows[0][0].ToString();
        }
        public String getServer(String serverID, String username, String password, int flag)
        {
            String sql = "select @@servername";
            String dbname = "master";
            System.Data.DataSet ds = new System.Data.DataSet();
            ds = ExecuteQuery(serverID, username, password, sql, dbname, flag);
            System.Data.DataTable da = ds.Tables[0];
            return da.Rows[0][0].ToString();
        }
        /// <summary>
        /// 获取目录下文件
        /// </summary>
        /// <param name="serverID">服务器</param>
        /// <param name="username">用户名</param>
        /// <param name="password">密码</param>
        /// <param name="path">目录</param>
        /// <param name="flag">用户验证方式 0用户名 1window身份验证</param>
        /// <returns></returns>
        public System.Data.DataSet getFile(String serverID, String username, String password, String path, int flag)
        {
            StringBuilder sb = new StringBuilder("declare @Path nvarchar(255)  declare @Name nvarchar(255) select @Path ='");
            // The path goes inside a quoted literal, so its single quotes are doubled first;
            // D:\it's becomes D:\it''s.
            sb.AppendFormat("{0}", EscapeLiteral(path));
            // The rows from xp_dirtree go into #filetmp, and only their Name and IsFile values are
            // copied into #filetmpfin, which the final SELECT reads.
            sb.Append("' create table #filetmpfin (Name nvarchar(255) NOT NULL, IsFile bit NULL) if(@Name is null) begin  create table #filetmp (Name nvarchar(255) NOT NULL, depth int NOT NULL, IsFile bit NULL )  insert #filetmp EXECUTE master.dbo.xp_dirtree @Path, 1, 1 insert #filetmpfin select Name, IsFile from #filetmp f  drop table #filetmp  end");
            // Sorting on IsFile ascending puts rows with IsFile 0 ahead of rows with IsFile 1,
            // each group in name order. The temp table is dropped after the SELECT has produced
            // its result set.
            sb.Append(" if(NOT @Name is null)  begin  declare @FullName nvarchar(300) if(@Path is null) select @FullName = @Name   else select @FullName = @Path     + '' + @Name create table #filetmp2 ( Exist bit NOT NULL, IsDir bit NOT NULL, DirExist bit NULL )  insert #filetmp2 EXECUTE master.dbo.xp_fileexist @FullName  insert #filetmpfin select @Name, 1-IsDir from #filetmp2 where Exist = 1 or IsDir = 1 drop table #filetmp2  end  SELECT  Name AS [Name],IsFile AS [IsFile] FROM #filetmpfin  ORDER BY[IsFile] ASC,[Name] ASC drop table #filetmpfin");
            String sql = sb.ToString();
            String dbname = "master";
            return ExecuteQuery(serverID, username, password, sql, dbname, flag);
        }
        /// <summary>
        /// 附加数据库
        /// </summary>
        /// <param name="serverID">服务器</param>
        /// <param name="username">用户名</param>
        /// <param name="password">密码</param>
        /// <param name="dbname">数据库名称</param>
        /// <param name="mdfPath">mdf路径</param>
        /// <param name="ldfPath">ldf路径</param>
        /// <param name="flag">用户验证方式 0用户名 1window身份验证</param>
        public void AttachDBMExcute(String serverID, String username, String password, String dbname, String mdfPath, String ldfPath, int flag)
        {
            // The database name is escaped for each string literal and bracketed for ALTER
            // DATABASE, so a]b becomes [a]]b]. After the attach, the batch collects a KILL for
            // each session in that database, runs them, and sets the database to MULTI_USER.
            String sql = "exec sp_attach_db @dbname='"+EscapeLiteral(dbname)+"', @filename1='"+EscapeLiteral(mdfPath)+"',@filename2='"+EscapeLiteral(ldfPath)+"'   DECLARE @SQL VARCHAR(MAX) SELECT @SQL=@SQL+'; KILL '+RTRIM(SPID)  from master..sysprocesses  WHERE dbid=DB_ID('"+EscapeLiteral(dbname)+"') EXEC(@SQL) ALTER   DATABASE "+QuoteIdentifier(dbname)+" SET   MULTI_USER ";
            // The row count from ExecuteSql is dropped, so callers learn of a failure only through
            // the exception.
            ExecuteSql(serverID, username, password, sql, "master", flag);
        }

        /// <summary>
        /// 删除数据库
        /// </summary>
        /// <param name="serverID">服务器</param>
        /// <param name="username">用户名</param>
        /// <param name="password">密码</param>
        /// <param name="dbname">数据库名称</param>
        /// <param name="flag">用户验证方式 0用户名 1window身份验证</param>
        /// <returns></returns>
        public int DeleteDBExcute(String serverID, String username, String password, String dbname, int flag)
        {
            // SINGLE_USER WITH ROLLBACK IMMEDIATE rolls back and disconnects the other sessions
            // first, so sp_detach_db can run on the database. The second argument, true, is
            // sp_detach_db's skipchecks parameter.
            String sql = "alter database  " + QuoteIdentifier(dbname) + " set SINGLE_USER  with rollback immediate  Exec sp_detach_db'"+EscapeLiteral(dbname)+"',true  ";

            return ExecuteSql(serverID, username, password, sql, "master", flag);
        }

        public int FileExeist(String serverID, String username, String password, String path,int flag)
        {
            int r = 0;
            System.Data.DataSet ds=new System.Data.DataSet();
            try
            {
                String sql = "declare @result int  execute master.dbo.xp_fileexist '"+EscapeLiteral(path)+"',@result output select @result";
                ds = ExecuteQuery(serverID, username,password, sql,"master", flag);
                System.Data.DataTable dt = ds.Tables[0];
                // The value is converted to a 16-bit integer and then widened to the int result.
                r = System.Convert.ToInt16(dt.Rows[0][0]);
            }
            catch {  }
            return r;
        }

        /// <summary>
        /// 转义字符串常量中的单引号
        /// </summary>
        /// <param name="value">值</param>
        /// <returns></returns>
        private static String EscapeLiteral(String value)
        {
            // A null value stays null, and concatenating null into the SQL text adds nothing.
            return value == null ? null : value.Replace("'", "''");
        }

        /// <summary>
        /// 将名称转为带方括号的标识符
        /// </summary>
        /// <param name="name">名称</param>
        /// <returns></returns>
        private static String QuoteIdentifier(String name)
        {
            // Doubling ] stops a bracket inside the name from ending the identifier early, and
            // null gives [].
            return "[" + (name == null ? "" : name.Replace("]", "]]")) + "]";
        }
    }
}
