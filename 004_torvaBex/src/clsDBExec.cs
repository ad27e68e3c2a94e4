/*
 * Produces a T-SQL fragment that declares two int counters and an order-detail table variable, for
 * a caller to extend into a full batch.
 */
using System;
using System.Data.SqlClient;
using System.Xml.Linq;

namespace torvaBex
{
    public partial class clsDBExec
    {


        private static string VarTableSendSaveOrder()
        {
            // The CDATA wrapper keeps the multi-line SQL as plain text, so brackets and other
            // characters need no XML escaping.
            XElement resp = new XElement("a",
                new XCData(@"
 DECLARE @NumberRecords int
 DECLARE @RowCount int
 DECLARE @tblDtl TABLE (
	[odrdtlid] [int] NULL, [odrhdrid] [int] NULL, [odrdtlDesp1id] [int] NULL, [odrdtlDesp2id] [int] NULL, [odrdtlQty] [float] NULL, [odrdtlPrice] [money] NULL, [odrdtlRowVer] [timestamp] NULL, [odrdtlTakeAway] [bit] NULL, [pnthdrid] [int] NULL, [pntdtlIndex] [int] NULL, 
    [odrdtlIndex] [int] NULL, [ktnid] [int] NULL, [mnitmid] [int] NULL, [odrdtlQtyPaid] [float] NULL, [odrdtlKtnEnd] [bit] NULL, [odrdtlKtnTime] [datetime] NULL, [stoitmid] [int] NULL, [odrdtlCreateUserDocid] [int] NULL, [odrdtlDesp3id] [int] NULL, 
    [odrdtlKtnPrepared] [int] NULL, [catitmid] [int] NULL, [odrdtlcatMaxPrice] [money] NULL, [odrdtlSpCat] [int] NULL, [odrdtlBillNo] [tinyint] NULL, [odrdtlCreateTime] [datetime] NULL, [odrdtlInt1] [int] NULL, [odrdtlInt2] [int] NULL, [odrdtlInt3] [int] NULL, 
    [odrdtlInt4] [int] NULL, [odrdtlStrid1] [int] NULL, [odrdtlStrid2] [int] NULL, [odrdtlDouble1] [float] NULL, [odrdtlDouble2] [float] NULL, [odrdtlMoney1] [money] NULL, [odrdtlMoney2] [money] NULL, [odrdtlPropAddAmt] [money] NULL, [odrdtlPropMinusAmt] [money] NULL, 
    [odrdtlPropMinusPercent] [float] NULL, [odrdtlLineAmt] [money] NULL, [odrdtlPK] [int] NOT NULL, [odrdtlLineType] [tinyint] NOT NULL, [odrdtlCmbParent] [bit] NOT NULL, [odrdtlCmbGp] [int] NOT NULL, [odrdtlPKWeb] [int] NOT NULL, [odrdtlRdmPoint] [int] NOT NULL, 
    [odrdtlRdmMbinfid] [int] NOT NULL, [odrdtlRdmPhoneNumberDocid] [int] NOT NULL, [odrdtlRdmPsvid] [int] NOT NULL, [odrdtlIsSvcChg] [bit] NOT NULL, [odrdtlIsGovTax] [bit] NOT NULL, [odrdtlDuration] [int] NOT NULL, [bchid] [int] NULL, [odrdtlSvcChgPercent] [float] NULL, 
    [odrdtlSvcChgAmt] [money] NULL, [odrdtlSSTCode] [nvarchar](12) NULL, [odrdtlSSTPercent] [float] NULL, [odrdtlSSTAmt] [money] NULL, [odrdtlSvcTaxPercent] [float] NULL, [odrdtlSvcTaxAmt] [money] NULL, [odrdtlDesp1] [nvarchar](MAX) NULL, [odrdtlDesp2] [nvarchar](MAX) NULL, 
    [odrdtlDesp3] [nvarchar](MAX) NULL, [odrdtlCreateUser] [nvarchar](MAX) NULL, [odrdtlRdmPhoneNumber] [nvarchar](MAX) NULL, [odrdtlPointRedeem] [int] NULL, [odrdtlUsePoint] [bit] NULL, [odrdtlRfnHdrId] [int] NULL, [odrdtlRfnDtlId] [int] NULL
)
     "));

            // Value yields only the CDATA text, without the element tag, including its leading
            // newline and trailing spaces.
            String VarSql = resp.Value;
            return VarSql;
        }
    }
}
