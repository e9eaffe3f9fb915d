using System;

/// <summary>005's part of the shared test database (018_IQCAnalyser/tests/Db.cs): orders with their teeth.</summary>
public sealed partial class Db
{
    /// <summary>An order (mechanic row) with its teeth (mdetail rows: tooth kind, position, colour, price).</summary>
    public int Order(string factureNo, string hospital, string area, DateTime accept, params object[][] teeth)
    {
        int id = Insert("insert into Mechanic (FactureNo, HName, Area, DName, PName, AcceptDate, Finished, IsPersonal, NeedSend, Sub) " +
            "values (@p0, @p1, @p2, 'Dr Li', 'Wang', @p3, 0, 1, 0, 300)", factureNo, hospital, area, accept);
        foreach (object[] t in teeth)
        {
            Insert("insert into MDetail (MID, ToothKind, TPosition, Color, Price) values (@p0, @p1, @p2, @p3, @p4)", id, t[0], t[1], t[2], t[3]);
        }
        return id;
    }
}
