using System;
using System.Data;
using System.Linq;
using sirPosWinSvc;

namespace torvaBex;

/// <summary>
/// Runs the shift (cash closing) and end-of-day report scripts. Each script is a T-SQL batch
/// with placeholders {0} to {22}: {0} batch number, {1} printer machine, {2}/{3} from and to
/// (T-SQL expressions, quoted dates), {7} cashier machine, {10} first batch, {11} 1 for the end
/// of day, {18} minute offset, {20} report selection, and the rest WHERE fragments (use "1=1"
/// for no filter). The result sets come back in one DataSet, in the order the script returns them.
/// </summary>
public partial class clsPrintPOS
{
    /// <summary>The scripts by number: 0 is the item sales script, 1 to 10 the others.</summary>
    private static string Script(int nScript)
    {
        object o = nScript switch
        {
            0 => szSQL_SalesItemTrans,
            1 => szSQL_SalesItemTrans_1,
            2 => szSQL_SalesItemTrans_2,
            3 => szSQL_SalesItemTrans_3,
            4 => szSQL_SalesItemTrans_4,
            5 => szSQL_SalesItemTrans_5,
            6 => szSQL_SalesItemTrans_6,
            7 => szSQL_SalesItemTrans_7,
            8 => szSQL_SalesItemTrans_8,
            9 => szSQL_SalesItemTrans_9,
            10 => szSQL_SalesItemTrans_10,
            _ => throw new ArgumentOutOfRangeException(nameof(nScript)),
        };
        return Convert.ToString(o);
    }

    /// <summary>The batch text of a script with its placeholders filled (missing ones left empty).</summary>
    public static string GetReportSQL(int nScript, params object[] aArgs)
    {
        object[] a = Enumerable.Range(0, 23).Select(i => aArgs != null && i < aArgs.Length && aArgs[i] != null ? aArgs[i] : (object)"").ToArray();
        return string.Format(Script(nScript), a);
    }

    /// <summary>Runs a report script on the product database and returns its result sets.</summary>
    public static DataSet GetReportData(int nScript, params object[] aArgs)
    {
        var ds = new DataSet();
        using (var db = new clsSQLConn(mdConst.mdGetSQLConnectString(false)))
        {
            db._nCmdTimeOut = 0;
            db.FillData(GetReportSQL(nScript, aArgs), ds, null);
        }
        return ds;
    }
}
