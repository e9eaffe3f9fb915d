/// <summary>The database is handed to 011 the way the host does (SQLHelper.ConnectionString).</summary>
partial class Db
{
    partial void Created() { DAL.SQLHelper.ConnectionString = ConnStr; }
}
