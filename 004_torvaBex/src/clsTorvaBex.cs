using System;
using System.Data;
using System.Data.SqlClient;
using sirPosWinSvc;

namespace torvaBex
{
    /// <summary>Reads for the table plan of the order screens.</summary>
    public static class clsTorvaBex
    {
        /// <summary>
        /// Fills ds with the open orders (table numbers, totals, unsent items, minutes since the
        /// order) and the server time. Returns "" or "Error: ...".
        /// </summary>
        public static string GetDirtyTable(DataSet ds)
        {
            const string szSQL = @" SELECT h.odrhdrid, h.odrhdrOrderNo, h.odrhdrTblRefNo, h.odrhdrEodrRefNo, h.odrhdrTblGrp, h.odrhdrPntBill, h.odrhdrDuration,
   ISNULL((SELECT SUM(d.odrdtlLineAmt) FROM TOdrDtl d WHERE d.odrhdrid=h.odrhdrid),0) AS TotalAmt,
   (SELECT COUNT(*) FROM TOdrDtl d WHERE d.odrhdrid=h.odrhdrid AND ISNULL(d.pnthdrid,0)=0) AS NoSendItem,
   DATEDIFF(MINUTE, h.odrhdrTime, GETDATE()) AS minutesDiff, GETDATE() AS SvcDate
 FROM TOdrHdr h WHERE h.bchid=@p0 AND ISNULL(h.odrhdrFinish,0)=0 ORDER BY h.odrhdrid ";
            try
            {
                ds.Clear();
                using (var cn = new SqlConnection(mdConst.mdGetSQLConnectString(false)))
                using (var cmd = new SqlCommand(szSQL, cn))
                {
                    cmd.Parameters.AddWithValue("@p0", mdConst.gnBchid);
                    using (var da = new SqlDataAdapter(cmd))
                    {
                        if (ds.Tables.Count > 0) da.Fill(ds.Tables[0]); else da.Fill(ds);
                    }
                }
                return "";
            }
            catch (Exception ex)
            {
                clsCommon.LogException("clsTorvaBex.GetDirtyTable", ex, "");
                return "Error: " + ex.Message;
            }
        }
    }
}
