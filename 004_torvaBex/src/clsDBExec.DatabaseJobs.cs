using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using sirPosWinSvc;

namespace torvaBex
{
    /// <summary>
    /// clsDBExec's T-SQL pieces that the programs put into their transactions
    /// (document names, last ids), the audit log and the small database jobs the callers run.
    /// </summary>
    public partial class clsDBExec
    {
        /// <summary>Runs new SQL with its values as parameters (@p0, @p1 ...).</summary>
        private static SqlCommand NewCommand(SqlConnection cn, string szSQL, params object[] aParams)
        {
            var cmd = new SqlCommand(szSQL, cn);
            for (int i = 0; i < aParams.Length; i++)
                cmd.Parameters.AddWithValue("@p" + i, aParams[i] ?? DBNull.Value);
            return cmd;
        }

        private static string SqlText(object oValue)
        {
            return "N'" + mdDBUtil.mdSQLMkStr(oValue) + "'";
        }

        /// <summary>
        /// Appends T-SQL that sets szVar to the TDocName id of a text, adding the text to TDocName
        /// when it is new, numbered by the doc-name counter (TDocPrefix docid 28) that the time
        /// attendance also numbers its names by. bRaw passes oValue as a T-SQL expression (an
        /// @variable); a value that is DBNull or Nothing sets szVar to NULL.
        /// </summary>
        public static void SQLGetDocName(ref string szSQL, string szVar, object oValue = null, bool bRaw = false)
        {
            oValue ??= "";
            if (oValue is DBNull)
            {
                szSQL += " SET " + szVar + "=NULL " + Environment.NewLine;
                return;
            }
            string szText = bRaw && Convert.ToString(oValue) != "" ? Convert.ToString(oValue) : SqlText(oValue);
            if (bRaw && Convert.ToString(oValue) != "")
                szText = "ISNULL(" + szText + ",N'')";
            int nBchid = mdConst.gnBchid;
            var sb = new StringBuilder();
            sb.AppendLine(" SET " + szVar + "=(SELECT TOP 1 docnameid FROM TDocName WHERE bchid=" + nBchid + " AND docName=" + szText + " ORDER BY docnameid) ");
            sb.AppendLine(" IF " + szVar + " IS NULL BEGIN ");
            sb.AppendLine("  SET " + szVar + "=ISNULL((SELECT docHdrLastId FROM TDocPrefix WITH (UPDLOCK, HOLDLOCK) WHERE docid=28 AND bchid=" + nBchid + ")+1,0) ");
            sb.AppendLine("  IF " + szVar + "=0 SET " + szVar + "=(SELECT ISNULL(MAX(docnameid),0)+1 FROM TDocName WITH (UPDLOCK, HOLDLOCK) WHERE bchid=" + nBchid + ") ");
            sb.AppendLine("  UPDATE TDocPrefix SET docHdrLastId=" + szVar + " WHERE docid=28 AND bchid=" + nBchid + " ");
            sb.AppendLine("  INSERT INTO TDocName (docnameid, bchid, docName, docSyncFlag) VALUES (" + szVar + ", " + nBchid + ", " + szText + ", 0) ");
            sb.AppendLine(" END ");
            szSQL += sb.ToString();
        }

        /// <summary>
        /// The transaction ids of a sale. bStart (after the caller's begin transaction and applock)
        /// sets @trnhdrid and @trndtlid to the next ids (TDocPrefix docid 1 keeps the last ones, or
        /// the tables' highest when it holds none); at the end it stores the ids used back.
        /// </summary>
        public static void SQLLastIdTransaction(ref string szSQL, bool bStart = true)
        {
            int nBchid = mdConst.gnBchid;
            if (bStart)
            {
                szSQL += " SET @trnhdrid=ISNULL((SELECT NULLIF(docHdrLastId,0) FROM TDocPrefix WHERE docid=1 AND bchid=" + nBchid + "),(SELECT ISNULL(MAX(trnhdrid),0) FROM TTrnHdr))+1 " + Environment.NewLine;
                szSQL += " SET @trndtlid=ISNULL((SELECT NULLIF(docDtlLastId,0) FROM TDocPrefix WHERE docid=1 AND bchid=" + nBchid + "),(SELECT ISNULL(MAX(trndtlid),0) FROM TTrnDtl))+1 " + Environment.NewLine;
            }
            else
            {
                szSQL += " UPDATE TDocPrefix SET docHdrLastId=@trnhdrid, docDtlLastId=@trndtlid WHERE docid=1 AND bchid=" + nBchid + Environment.NewLine;
                szSQL += " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" + Environment.NewLine;
            }
        }

        /// <summary>Writes one line of the audit log (TLog, shown by VLog).</summary>
        public static void DoDBLog(mdConst.enumDBLog nType, string szMsg, decimal decAmount = 0m, string szDevName = "", string szUsrName = "", string szRefNo = "")
        {
            if (!string.IsNullOrEmpty(szRefNo)) szMsg = string.IsNullOrEmpty(szMsg) ? szRefNo : szMsg + " : " + szRefNo;
            WriteLog(nType, string.IsNullOrEmpty(szDevName) ? Environment.MachineName : szDevName,
                     string.IsNullOrEmpty(szUsrName) ? mdConst.glUsrName : szUsrName, szMsg, decAmount);
        }

        /// <summary>The audit line of a reprint: the computer, the user who allowed it, the receipt and its amount.</summary>
        public static void DoDBLog(mdConst.enumDBLog nType, string szDevName, string szUsrName, string szMsg, decimal decAmount)
        {
            WriteLog(nType, szDevName, szUsrName, szMsg, decAmount);
        }

        private static void WriteLog(mdConst.enumDBLog nType, string szDevName, string szUsrName, string szMsg, decimal decAmount)
        {
            try
            {
                string szSQL = " DECLARE @dev int, @usr int, @id int " + Environment.NewLine + " BEGIN TRANSACTION " + Environment.NewLine;
                SQLGetDocName(ref szSQL, "@dev", szDevName ?? "");
                SQLGetDocName(ref szSQL, "@usr", szUsrName ?? "");
                szSQL += " SET @id=(SELECT ISNULL(MAX(Logid),0)+1 FROM TLog) " + Environment.NewLine;
                szSQL += " INSERT INTO TLog (Logid, LogSyncFlag, LogTime, bchid, LogAmount, LogTypeid, LogType, LogDevNameDocid, LogUsrNameDocid, LogMsg) " +
                         " VALUES (@id, 0, GETDATE(), @p0, @p1, @p2, @p2, @dev, @usr, @p3) " + Environment.NewLine;
                szSQL += " COMMIT TRANSACTION " + Environment.NewLine;
                using (var cn = new SqlConnection(mdConst.mdGetSQLConnectString(false)))
                {
                    cn.Open();
                    using (var cmd = NewCommand(cn, szSQL, mdConst.gnBchid, decAmount, (int)nType, szMsg ?? ""))
                        cmd.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                clsCommon.LogException("clsDBExec.DoDBLog", ex, "");
            }
        }

        /// <summary>
        /// Removes a receipt that could not be completed: its payments, lines, stock movements and
        /// header.
        /// </summary>
        public static bool DeleteTrans(int nTrnhdrid)
        {
            const string szSQL = @" BEGIN TRANSACTION
 DELETE FROM TTrnPym WHERE trnhdrid=@p0
 DELETE FROM TStoTrans WHERE trnhdrid=@p0
 DELETE FROM TTrnDtl WHERE trnhdrid=@p0
 DELETE FROM TTrnHdr WHERE trnhdrid=@p0
 COMMIT TRANSACTION ";
            try
            {
                using (var cn = new SqlConnection(mdConst.mdGetSQLConnectString(false)))
                {
                    cn.Open();
                    using (var cmd = NewCommand(cn, szSQL, nTrnhdrid))
                        cmd.ExecuteNonQuery();
                }
                return true;
            }
            catch (Exception ex)
            {
                clsCommon.LogException("clsDBExec.DeleteTrans " + nTrnhdrid, ex, "");
                return false;
            }
        }

        /// <summary>The table's columns, comma separated in table order, less those in lstExclude.</summary>
        public static string GetTableColumn(string szTable, List<string> lstExclude)
        {
            var dt = new DataTable();
            using (var cn = new SqlConnection(mdConst.mdGetSQLConnectString(false)))
            using (var cmd = NewCommand(cn, "SELECT COLUMN_NAME FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME=@p0 ORDER BY ORDINAL_POSITION", szTable))
            using (var da = new SqlDataAdapter(cmd))
                da.Fill(dt);
            var lstEx = new HashSet<string>((lstExclude ?? new List<string>()).Select(x => x.ToLowerInvariant()));
            return string.Join(",", dt.Rows.Cast<DataRow>().Select(r => Convert.ToString(r[0]))
                                         .Where(c => !lstEx.Contains(c.ToLowerInvariant())));
        }

        /// <summary>
        /// Voids a stock adjustment still at the row version the caller read: marks it void and
        /// puts each of its stock movements back with a StoAdjVoid movement.
        /// </summary>
        public static bool VoidStoAdj(int nStoadjid, long lRowVer, string szUser, ref string szMsg)
        {
            string szSQL = @" DECLARE @user int, @StoTransid int
 BEGIN TRANSACTION
 IF NOT EXISTS(SELECT * FROM TStoAdj WHERE stoadjid=@p0 AND CAST(stoAdjRowVer AS bigint)=@p1 AND stoAdjVoidDate IS NULL) BEGIN
   ROLLBACK TRANSACTION SELECT N'The stock adjustment was changed or voided by another user.' RETURN END
";
            SQLGetDocName(ref szSQL, "@user", szUser ?? "");
            szSQL += @" UPDATE TStoAdj SET stoAdjVoidDate=GETDATE(), stoAdjVoidUserName=@p2 WHERE stoadjid=@p0
 SET @StoTransid=(SELECT ISNULL(MAX(StoTransid),0) FROM TStoTrans)
 INSERT INTO TStoTrans (StoTransid, bchid, ktnid, mnitmid, stoadjid, stoitmid, StoTransCost, StoTransCreateDate, StoTransQty, StoTransType, StoTransUserDocid, stotransSyncFlag)
 SELECT @StoTransid + ROW_NUMBER() OVER (ORDER BY StoTransid), bchid, ktnid, mnitmid, stoadjid, stoitmid, StoTransCost, GETDATE(), -StoTransQty, @p4, @user, 0
   FROM TStoTrans WHERE stoadjid=@p0 AND StoTransType=@p3
 IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT N'Void failed.' RETURN END
 COMMIT TRANSACTION
 SELECT 1 ";
            try
            {
                using (var cn = new SqlConnection(mdConst.mdGetSQLConnectString(false)))
                {
                    cn.Open();
                    using (var cmd = NewCommand(cn, szSQL, nStoadjid, lRowVer, szUser ?? "",
                                                (int)mdConst.enumStoTransType.StoAdj, (int)mdConst.enumStoTransType.StoAdjVoid))
                    {
                        object o = cmd.ExecuteScalar();
                        if (o is string s) { szMsg = s; return false; }
                        return true;
                    }
                }
            }
            catch (Exception ex)
            {
                szMsg = ex.Message;
                clsCommon.LogException("clsDBExec.VoidStoAdj " + nStoadjid, ex, "");
                return false;
            }
        }
    }
}
