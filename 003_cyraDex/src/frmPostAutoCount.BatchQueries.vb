Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI

Partial Public Class frmPostAutoCount
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Public _nFormType As enumFormType = enumFormType.Non
    ''' <summary>
    ''' This is evaluated once, as a field initializer, before the constructor body and
    ''' InitializeComponent run. The trailing backslash lets a file name be appended directly.
    ''' </summary>
    Dim _szSQLWorkFolder As String = clsCommon.GetWorkFolder() & "\SQLAccTmp\"
    ''' <summary>
    ''' Starts empty, unlike _szSQLWorkFolder, which is built when the form is constructed.
    ''' </summary>
    Dim _szSQLSavePath As String = ""
    ''' <summary>
    ''' Both prefixes are fixed defaults set when the form is constructed.
    ''' </summary>
    Dim _szPrefixSO As String = "SO"
    Dim _szPrefixOR As String = "OR"

    ''' <summary>
    ''' Defaults to closing date until something changes it.
    ''' </summary>
    Dim _nCashierDateType As mdConst.enumPostAccCashierDateType = mdConst.enumPostAccCashierDateType.ClosingDate
    ''' <summary>
    ''' If this DataSet is filled from one of the query strings below, its tables arrive in the
    ''' order of the numbered SELECTs, so table N matches the "--N" label. Reordering or inserting a
    ''' SELECT shifts every later index. When the by-batch query hits its early Return, only the
    ''' single error row comes back.
    ''' </summary>
    Dim _dsAC As New DataSet
    ''' <summary>
    ''' Starts as an empty table with no columns, so whatever fills it must bring the schema.
    ''' </summary>
    Dim _dtPymMth As New DataTable
    Dim _szMsg As String = ""

    ''' <summary>
    ''' The query templates below this field contain {0} to {3} markers that must be replaced with
    ''' text before they can run. In the two by-batch queries, {0} is the branch id and {1} is a
    ''' TChrTrn condition. A batch is every header whose id is above the smallest type-1
    ''' chrtrnLasttrnhdrid and up to the largest type-2 one; for example, 100 and 250 take ids 101
    ''' to 250. With no end id, these queries return only the error row. With no start id, the
    ''' comparison with NULL keeps no header, so the sums come back as 0. Two records that refer to
    ''' each other inside the same batch are both dropped before any totals are taken.
    ''' </summary>
    Dim _dtGrpEdit As New DataTable


#Region "//Create Transaction Batch Query"
    'Query used to fetch Transaction "BY BATCH"
    Dim _szTransactionByBatch As String = <a><![CDATA[

IF OBJECT_ID('tempdb..#tSalesTrn', 'U') IS NOT NULL DROP TABLE #tSalesTrn;
IF OBJECT_ID('tempdb..#tmp1', 'U') IS NOT NULL DROP TABLE #tmp1;

Declare @startid int ;
Declare @endid int ;
Declare @bchid int;

SET @bchid={0}
SET @startid=(SELECT MIN(chrtrnLasttrnhdrid) From TChrTrn Where chrtrnType=1 AND bchid=@bchid AND ({1}) {3}) ;
SET @endid=(SELECT MAX(chrtrnLasttrnhdrid) From TChrTrn Where chrtrnType=2 AND bchid=@bchid AND ({1}) {3}) ;

If ISNULL(@endid,0)=0 Begin Select 'Error to find trnhdrid' Return End ;

SELECT  a.trnhdrid, a.trnhdrGrossAmt, a.trnhdrRounding, a.trnhdrType, a.trnhdrCreateDate, a.trnhdrDpstRefid, a.trnhdrVoidReasonStr,
        a.trnhdrRoundAmt, a.trnhdrTaxFee, a.trnhdrRcpStr,  a.bchid, a.trnhdrTaxPercent,
		b.trnhdrCreateDate AS DpstCreateDate, b.trnhdrType as DpstHdrType, b.trnhdrDpstRefid as DpstRefid,
		c.trnhdrid as IsSameBatch, a.trnhdrTotalAmt-a.trnhdrServiceFee-a.trnhdrTaxFee as GSTGrossAmt
INTO    #tSalesTrn
FROM    TTrnHdr As a Left Join TTrnHdr AS b ON a.trnhdrDpstRefid=b.trnhdrid AND a.bchid=b.bchid
		LEFT JOIN TTrnHdr As c ON a.trnhdrDpstRefid=c.trnhdrid AND a.bchid=c.bchid AND c.trnhdrid > @startid AND c.trnhdrid <= @endid
WHERE   a.bchid=@bchid AND a.trnhdrid > @startid AND a.trnhdrid <= @endid;

--Delete deposit record in same batch
DELETE  FROM #tSalesTrn WHERE IsSameBatch IS NOT NULL AND trnhdrType=2 AND DpstHdrType=6 AND IsSameBatch=trnhdrDpstRefid;
DELETE  FROM #tSalesTrn WHERE IsSameBatch IS NOT NULL AND trnhdrType=6 AND DpstHdrType=2 AND IsSameBatch=trnhdrDpstRefid;
--Delete Sales record in same batch
DELETE  FROM #tSalesTrn WHERE IsSameBatch IS NOT NULL AND trnhdrType=1 AND DpstHdrType=7 AND IsSameBatch=trnhdrDpstRefid;
DELETE  FROM #tSalesTrn WHERE IsSameBatch IS NOT NULL AND trnhdrType=7 AND DpstHdrType=1 AND IsSameBatch=trnhdrDpstRefid;


--0  Branch Infomation 
SELECT TOP 1 * FROM TBchInfo WHERE bchinfoid=@bchid

--1  Total Sales Amount From Header
SELECT		ISNULL(SUM(trnhdrRoundAmt),0) as TtlRoundAmt, ISNULL(SUM(trnhdrGrossAmt),0) as TtlGrossAmt, 
			ISNULL(SUM(GSTGrossAmt),0) as TtlGSTGrossAmt, ISNULL(SUM(trnhdrRounding),0) as TtlRounding, 
			ISNULL(SUM(trnhdrTaxFee),0) as trnhdrTaxFee
FROM		#tSalesTrn 
WHERE		{2};

--2  Total Sales Amount From Detail
SELECT		ISNULL(SUM(trndtlLineAmt),0) as TotalLineAmt, ISNULL(SUM(trndtlRcpLineAmt),0) as TotalRcpLineAmt, 
			ISNULL(ROUND(SUM(trndtlGSTAmt),2),0) as TotalGSTAmt, ISNULL(SUM(ROUND(trndtlGSTLineAmt,2)),0) as TotalGSTLineAmt, 
			ISNULL(SUM(trndtlSvcAmt),0) as TotalSvcAmt, trndtlGSTCode, trndtlGSTPercent
INTO		#tmp1
FROM		TTrnDtl 
WHERE		bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE {2})
GROUP BY	trnhdrid,trndtlGSTCode,trndtlGSTPercent;

SELECT		ISNULL(SUM(TotalLineAmt),0) as TotalLineAmt, ISNULL(SUM(TotalRcpLineAmt),0) as TotalRcpLineAmt, 
            ISNULL(SUM(TotalGSTAmt),0) as TotalGSTAmt, ISNULL(SUM(TotalGSTLineAmt),0) as TotalGSTLineAmt, 
            ISNULL(SUM(TotalSvcAmt),0) as TotalSvcAmt, trndtlGSTCode,trndtlGSTPercent
FROM		#tmp1 
GROUP BY	trndtlGSTCode,trndtlGSTPercent;

--3  Sales payment method by Cash
SELECT ISNULL(SUM(trnpymAmt),0),pymtypeAccCode from VTrnPym WHERE pymtypeid=1 AND bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE {2}) Group By pymtypeAccCode;
--4  Sales payment method by Deposit
SELECT ISNULL(SUM(trnpymAmt),0),pymtypeAccCode from VTrnPym WHERE pymtypeid=18 AND bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE {2}) Group By pymtypeAccCode;
--5  Sales payment method by other than cash
SELECT * FROM VTrnPym WHERE pymtypeid<>1 AND pymtypeid<>18 AND bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE {2});



--6  Total CN record From Header
SELECT * FROM #tSalesTrn WHERE trnhdrType=7 ;

--7  Total CN record From From Detail
SELECT		ISNULL(SUM(trndtlLineAmt),0) as TotalLineAmt, ISNULL(SUM(trndtlRcpLineAmt),0) as TotalRcpLineAmt, 
			ISNULL(SUM(trndtlGSTAmt),0) as TotalGSTAmt, ISNULL(SUM(trndtlGSTLineAmt),0) as TotalGSTLineAmt, 
			ISNULL(SUM(trndtlSvcAmt),0) as TotalSvcAmt, trndtlGSTCode,trndtlGSTPercent,trnhdrid
FROM		TTrnDtl 
WHERE		bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=7)
GROUP BY	trndtlGSTCode,trndtlGSTPercent,trnhdrid;

--8  CN payment method
SELECT * FROM TTrnPym WHERE bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=7) ;

--9  Total Deposit Receive Amount
SELECT ISNULL(SUM(trnhdrRoundAmt),0) FROM #tSalesTrn WHERE trnhdrType=2;
--10  Deposit Receive payment method by Cash
SELECT ISNULL(SUM(trnpymAmt),0) FROM TTrnPym WHERE pymtypeid=1 AND bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=2);
--11  Deposit Receive payment method by Card
SELECT ISNULL(SUM(trnpymAmt),0) FROM TTrnPym WHERE pymtypeid<>1 AND bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=2);

--12  Total Deposit Refund Amount
SELECT ISNULL(SUM(trnhdrRoundAmt),0) FROM #tSalesTrn WHERE trnhdrType=6;
--13  Deposit Refund payment method by Cash
SELECT ISNULL(SUM(trnpymAmt),0) FROM TTrnPym WHERE pymtypeid=1 AND bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=6);
--14  Deposit Refund payment method by Card
SELECT ISNULL(SUM(trnpymAmt),0) FROM TTrnPym WHERE pymtypeid<>1 AND bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=6);

DROP TABLE #tSalesTrn;
DROP TABLE #tmp1;
     ]]></a>.Value

    'Query Used to fetch Transaction "BY BATCH" for AxisINV
    Dim _szTransactionByBatchForAxis As String = <a><![CDATA[

IF OBJECT_ID('tempdb..#tSalesTrn', 'U') IS NOT NULL DROP TABLE #tSalesTrn;

Declare @startid int ;
Declare @endid int ;
Declare @bchid int;

SET @bchid={0}
SET @startid=(SELECT MIN(chrtrnLasttrnhdrid) From TChrTrn Where chrtrnType=1 AND bchid=@bchid AND ({1})) ;
SET @endid=(SELECT MAX(chrtrnLasttrnhdrid) From TChrTrn Where chrtrnType=2 AND bchid=@bchid AND ({1})) ;

If ISNULL(@endid,0)=0 Begin Select 'Error to find trnhdrid' Return End ;

SELECT  a.trnhdrid, a.trnhdrGrossAmt, a.trnhdrRounding, a.trnhdrType, a.trnhdrCreateDate, a.trnhdrDpstRefid, a.trnhdrVoidReasonStr,
        a.trnhdrRoundAmt, a.trnhdrTaxFee, a.trnhdrRcpStr,  a.bchid, a.trnhdrTaxPercent,
		b.trnhdrCreateDate AS DpstCreateDate, b.trnhdrType as DpstHdrType, b.trnhdrDpstRefid as DpstRefid,
		c.trnhdrid as IsSameBatch, a.trnhdrTotalAmt-a.trnhdrServiceFee-a.trnhdrTaxFee as GSTGrossAmt
INTO    #tSalesTrn
FROM    TTrnHdr As a Left Join TTrnHdr AS b ON a.trnhdrDpstRefid=b.trnhdrid AND a.bchid=b.bchid
		LEFT JOIN TTrnHdr As c ON a.trnhdrDpstRefid=c.trnhdrid AND a.bchid=c.bchid AND c.trnhdrid > @startid AND c.trnhdrid <= @endid
WHERE   a.bchid=@bchid AND a.trnhdrid > @startid AND a.trnhdrid <= @endid;

--Delete deposit record in same batch
DELETE  FROM #tSalesTrn WHERE IsSameBatch IS NOT NULL AND trnhdrType=2 AND DpstHdrType=6 AND IsSameBatch=trnhdrDpstRefid;
DELETE  FROM #tSalesTrn WHERE IsSameBatch IS NOT NULL AND trnhdrType=6 AND DpstHdrType=2 AND IsSameBatch=trnhdrDpstRefid;
--Delete Sales record in same batch
DELETE  FROM #tSalesTrn WHERE IsSameBatch IS NOT NULL AND trnhdrType=1 AND DpstHdrType=7 AND IsSameBatch=trnhdrDpstRefid;
DELETE  FROM #tSalesTrn WHERE IsSameBatch IS NOT NULL AND trnhdrType=7 AND DpstHdrType=1 AND IsSameBatch=trnhdrDpstRefid;


--0  Branch Infomation 
SELECT TOP 1 * FROM TBchInfo WHERE bchinfoid=@bchid

--1  Total Sales Amount From Header
SELECT		ISNULL(SUM(trnhdrRoundAmt),0) as TtlRoundAmt, ISNULL(SUM(trnhdrGrossAmt),0) as TtlGrossAmt, 
			ISNULL(SUM(GSTGrossAmt),0) as TtlGSTGrossAmt, ISNULL(SUM(trnhdrRounding),0) as TtlRounding, 
			ISNULL(SUM(trnhdrTaxFee),0) as trnhdrTaxFee
FROM		#tSalesTrn 
WHERE		trnhdrType=1;

--2  Total Sales Amount From Detail
SELECT		ISNULL(SUM(trndtlLineAmt),0) as TotalLineAmt, ISNULL(SUM(trndtlRcpLineAmt),0) as TotalRcpLineAmt, 
			ISNULL(SUM(trndtlGSTAmt),0) as TotalGSTAmt, ISNULL(SUM(trndtlGSTLineAmt),0) as TotalGSTLineAmt, 
			ISNULL(SUM(trndtlSvcAmt),0) as TotalSvcAmt, trndtlGSTCode,trndtlGSTPercent
FROM		TTrnDtl 
WHERE		bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=1)
GROUP BY	trndtlGSTCode,trndtlGSTPercent;

--3  Sales payment method by Cash
SELECT ISNULL(SUM(trnpymAmt),0) from TTrnPym WHERE pymtypeid=1 AND bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=1);
--4  Sales payment method by Deposit
SELECT ISNULL(SUM(trnpymAmt),0) from TTrnPym WHERE pymtypeid=18 AND bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=1);
--5  Sales payment method by other than cash
SELECT * FROM VTrnPym WHERE pymtypeid<>1 AND pymtypeid<>18 AND bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=1);



--6  Total CN record From Header
SELECT * FROM #tSalesTrn WHERE trnhdrType=7 ;

--7  Total CN record From From Detail
SELECT		ISNULL(SUM(trndtlLineAmt),0) as TotalLineAmt, ISNULL(SUM(trndtlRcpLineAmt),0) as TotalRcpLineAmt, 
			ISNULL(SUM(trndtlGSTAmt),0) as TotalGSTAmt, ISNULL(SUM(trndtlGSTLineAmt),0) as TotalGSTLineAmt, 
			ISNULL(SUM(trndtlSvcAmt),0) as TotalSvcAmt, trndtlGSTCode,trndtlGSTPercent,trnhdrid
FROM		TTrnDtl 
WHERE		bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=7)
GROUP BY	trndtlGSTCode,trndtlGSTPercent,trnhdrid;

--8  CN payment method
SELECT * FROM TTrnPym WHERE bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=7) ;

--9  Total Deposit Receive Amount
SELECT ISNULL(SUM(trnhdrRoundAmt),0) FROM #tSalesTrn WHERE trnhdrType=2;
--10  Deposit Receive payment method by Cash
SELECT ISNULL(SUM(trnpymAmt),0) FROM TTrnPym WHERE pymtypeid=1 AND bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=2);
--11  Deposit Receive payment method by Card
SELECT ISNULL(SUM(trnpymAmt),0) FROM TTrnPym WHERE pymtypeid<>1 AND bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=2);

--12  Total Deposit Refund Amount
SELECT ISNULL(SUM(trnhdrRoundAmt),0) FROM #tSalesTrn WHERE trnhdrType=6;
--13  Deposit Refund payment method by Cash
SELECT ISNULL(SUM(trnpymAmt),0) FROM TTrnPym WHERE pymtypeid=1 AND bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=6);
--14  Deposit Refund payment method by Card
SELECT ISNULL(SUM(trnpymAmt),0) FROM TTrnPym WHERE pymtypeid<>1 AND bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesTrn WHERE trnhdrType=6);

DROP TABLE #tSalesTrn;


     ]]></a>.Value
#End Region

    'Query Used to fetch Transaction "BY DATE"
    Dim _szInvoiceByDate As String = <a><![CDATA[

IF OBJECT_ID('tempdb..#tSalesHdr', 'U') IS NOT NULL DROP TABLE #tSalesHdr;
IF OBJECT_ID('tempdb..#tPurchaseHdr', 'U') IS NOT NULL DROP TABLE #tPurchaseHdr;

Declare @startdate datetime ;
Declare @enddate datetime ;
Declare @bchid int;

SET @bchid={0}
SET @startdate={1};
SET @enddate={2};


SELECT	    *
INTO        #tSalesHdr
FROM	    VTrnHdr
WHERE       bchid=@bchid AND trnhdrType in (4,8) AND trnhdrVoidDate is null AND trnhdrCreateDate > @startdate AND trnhdrCreateDate < @enddate;

SELECT	    *
INTO        #tPurchaseHdr
FROM	    VGdRcvHdr
WHERE       bchid=@bchid AND gdRcvhdrLineType in (1,2) AND gdRcvhdrVoidDate is null AND gdRcvhdrDocDate > @startdate AND gdRcvhdrDocDate < @enddate;

--0  Branch Infomation 
SELECT TOP 1 * FROM TBchInfo WHERE bchinfoid=@bchid;

--1  Sales Invoice From Header
SELECT		*
FROM		#tSalesHdr
WHERE		trnhdrType=4
ORDER BY    trnhdrCreateDate;

--2  Sales Invoice From Detail
SELECT		ISNULL(SUM(trndtlLineAmt),0) as TotalLineAmt, ISNULL(SUM(trndtlRcpLineAmt),0) as TotalRcpLineAmt, 
			ISNULL(SUM(trndtlGSTAmt),0) as TotalGSTAmt, ISNULL(SUM(trndtlGSTLineAmt),0) as TotalGSTLineAmt, 
			ISNULL(SUM(trndtlSvcAmt),0) as TotalSvcAmt, trndtlGSTCode,trndtlGSTPercent,trnhdrid
FROM		TTrnDtl 
WHERE		bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesHdr WHERE trnhdrType=4)
GROUP BY	trnhdrid,trndtlGSTCode,trndtlGSTPercent;

--3  Payment Knockoff 
SELECT      *
FROM        VTrnKnkOffMapPym
WHERE       bchid=@bchid AND trnhdrType=4 AND trnknkoffType=0 AND trnhdrVoidDate is null AND trnknkoffDocDate > @startdate AND trnknkoffDocDate < @enddate
ORDER BY    trnknkoffid, trnpymid;

--4  Purchase Invoice From Header
SELECT		*
FROM		#tPurchaseHdr
ORDER BY    gdRcvhdrDocDate;

--5  Purchase Invoice From Detail
SELECT		ISNULL(SUM(gdRcvdtlLineAmt),0) as TotalLineAmt, ISNULL(SUM(gdRcvdtlOrgLineAmt),0) as TotalOrgLineAmt, 
			ISNULL(SUM(gdRcvdtlGSTAmt),0) as TotalGSTAmt, ISNULL(SUM(gdRcvdtlGSTLineAmt),0) as TotalGSTLineAmt, 
			gdRcvdtlGSTCode,gdRcvdtlGSTPercent,gdRcvhdrid
FROM		TGdRcvDtl 
WHERE		bchid=@bchid AND gdRcvhdrid IN (SELECT gdRcvhdrid FROM #tPurchaseHdr)
GROUP BY	gdRcvhdrid,gdRcvdtlGSTCode,gdRcvdtlGSTPercent;

--6  Credit Note From Header
SELECT		*
FROM		#tSalesHdr
WHERE		trnhdrType=8
ORDER BY    trnhdrCreateDate;

--7  Credit Note From Detail
SELECT		ISNULL(SUM(trndtlLineAmt),0) as TotalLineAmt, ISNULL(SUM(trndtlRcpLineAmt),0) as TotalRcpLineAmt, 
			ISNULL(SUM(trndtlGSTAmt),0) as TotalGSTAmt, ISNULL(SUM(trndtlGSTLineAmt),0) as TotalGSTLineAmt, 
			ISNULL(SUM(trndtlSvcAmt),0) as TotalSvcAmt, trndtlGSTCode,trndtlGSTPercent,trnhdrid
FROM		TTrnDtl 
WHERE		bchid=@bchid AND trnhdrid IN (SELECT trnhdrid FROM #tSalesHdr WHERE trnhdrType=8)
GROUP BY	trnhdrid,trndtlGSTCode,trndtlGSTPercent;

--8  Credit Note Knockoff 
SELECT      *
FROM        VTrnKnkOffMapPym
WHERE       bchid=@bchid AND trnknkoffType IN (1,2) AND trnhdrVoidDate is null AND trnknkoffDocDate > @startdate AND trnknkoffDocDate < @enddate
ORDER BY    trnknkoffid, trnpymid;

DROP TABLE #tSalesHdr;
DROP TABLE #tPurchaseHdr;

     ]]></a>.Value

    ''' <summary>
    ''' Field initializers, including the work folder lookup and the three query strings, have
    ''' already run by this point. Controls exist only after InitializeComponent returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, not when called from a
            ' finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form is still disposed if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
