/*
 * Builds the SQL Server scripts behind the sales, payment, stock, log and cashier-session reports,
 * stored as eleven static text templates that the static constructor assigns once. Every script
 * starts with the same prelude. The prelude turns placeholder values (batch numbers, machine
 * names, date window, end-of-day flag) into variables and works out a transaction-id window. After
 * it, each script returns a fixed sequence of result sets whose positions the Tbl labels record.
 * Scripts _1 to _5 follow the combined script's order in five parts labelled 0 to 68. Scripts _6
 * to _10 first copy a filtered slice into a table variable and number their sets from 0.
 */
namespace torvaBex;

public partial class clsPrintPOS
{
    /// <summary>
    /// Combined script: one batch returning every set labelled Tbl 0 to 68 in order. Unlike the
    /// split parts, it runs real queries at positions 3 (cash payments, trnpymType=1) and 4
    /// (VTrnFull rows) and returns all VTrnKnkOff columns at 59. In non-EOD mode it gives a one-row
    /// set holding 1 at 64 instead of an empty set. The field is typed object, so a reader must
    /// cast or convert it to text.
    /// </summary>
    private static object szSQL_SalesItemTrans;
    /// <summary>
    /// First split part, Tbl 0 to 10: company and TPntInfo rows, the cashier records, two empty
    /// sets, the per-transaction payment list, payment summaries and two item-sales sets.
    /// </summary>
    private static object szSQL_SalesItemTrans_1;
    /// <summary>
    /// Second split part, Tbl 11 to 20: header totals, sales by category and kitchen, stock
    /// movement by category and by item, hourly and per-creator statistics, then hierarchy,
    /// commission and bill-user sets.
    /// </summary>
    private static object szSQL_SalesItemTrans_2;
    /// <summary>
    /// Third split part, Tbl 21 to 40: cashier-record totals by type, five log counts, bill-user
    /// sales, cashier records within the time window, kitchen, rounding and property totals,
    /// averages, and take-away versus dine-in.
    /// </summary>
    private static object szSQL_SalesItemTrans_3;
    /// <summary>
    /// Fourth split part, Tbl 41 to 50: cash and non-cash media, service and tax fees by rate,
    /// discounts by percent and by amount, per-cashier session totals, and the deposit sets driven
    /// by {12} and {14}.
    /// </summary>
    private static object szSQL_SalesItemTrans_4;
    /// <summary>
    /// Fifth split part, Tbl 51 to 68: deposit payments, discount and extra-charge lines, the
    /// reprint log count, invoice and knock-off sets, outstanding and stock balances, the last EOD
    /// record, type-25 stock rows and issuer breakdowns.
    /// </summary>
    private static object szSQL_SalesItemTrans_5;
    private static object szSQL_SalesItemTrans_6;
    private static object szSQL_SalesItemTrans_7;
    private static object szSQL_SalesItemTrans_8;
    private static object szSQL_SalesItemTrans_9;
    private static object szSQL_SalesItemTrans_10;

    /// <summary>
    /// Runs once, before the first use of any clsPrintPOS static member or the first instance, and
    /// assigns all eleven templates. The fields are private, so only clsPrintPOS code, across its
    /// partial declarations, can read them. The text holds {n} placeholders that must be replaced
    /// before it is valid T-SQL. Each script declares its own variables and table variables, so it
    /// runs as one self-contained batch.
    /// </summary>
    static clsPrintPOS()
    {
        // In the shared prelude, {0} is the batch (the last one of a range) and {10} the first
        // batch. {7} is the cashier machine and {1} the name matched against TPntInfo.piPCName.
        // {2} and {3} must be SQL expressions for the window start and end; a NULL end becomes
        // GETDATE(). {11} is the end-of-day flag. @DiscountID and @ChargesID fall back to -1
        // rather than NULL when no TStoItmAcc row has that code. Positions 3 and 4 here are SELECT
        // TOP 0 1, which yields empty sets so later sets keep their labelled positions.
        szSQL_SalesItemTrans_1 = @"

 declare @trhhdridStart int;
 declare @trhhdridEnd int;
 declare @BatchNo int;
 declare @BatchFrom int;
 declare @bEOD bit;
 declare @MachineName nvarchar(200);
 declare @CashierMachineName nvarchar(200);

 declare @dtTo datetime;
 declare @dtFrom datetime;

 declare @Pax integer;
 declare @ItemQty integer;
 declare @TakeAwayQty integer;
 declare @dtTotalTrn integer;

 declare @chrtrnRowid integer;
 declare @chrtrnMachineName nvarchar(200);
 declare @chrtrnBatch integer;

 declare @DiscountID int;
 declare @ChargesID int;
 
 set @DiscountID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='DISCOUNT'),-1);
 set @ChargesID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='EXTRA CHARGES'),-1);

 set @BatchNo={0};
 set @BatchFrom={10};
 set @MachineName=N'{1}';
 set @CashierMachineName=N'{7}';
 set @dtFrom=({2});
 set @dtTo=ISNULL(({3}), GETDATE());
 set @bEOD={11};
 




if(@bEOD=0) begin;

    set @trhhdridStart=(select chrtrnLasttrnhdrid from VChrTrn where  MachineName=@CashierMachineName and chrtrnType=1 and chrtrnBatch=@BatchNo);
    if (@BatchNo=1) begin 
        if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
    end else begin
        if @trhhdridStart is null begin set @trhhdridStart=0 end ;
    end

    select @trhhdridEnd=(select chrtrnLasttrnhdrid from VChrTrn where   MachineName=@CashierMachineName and (chrtrnType=2 or chrtrnType=7) and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;

end else begin;
  --  set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch<@BatchNo and chrtrnType=6 order by chrtrndbid desc);

    if @BatchFrom=0 begin set @trhhdridStart=0;
    end else begin;
        set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch=@BatchFrom-1 and chrtrnType=6 );
        if (@BatchFrom-1=1) begin 
            if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
         end else begin
            if @trhhdridStart is null begin set @trhhdridStart=0 end ;
         end
    end;



    select @trhhdridEnd=(select top 1 chrtrnLasttrnhdrid from VChrTrn where   chrtrnType=6 and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;
END;


select  * from TCompany;

Select * from TPntInfo where piType=1 AND piPCName=@MachineName;
 
--Tbl 2
if(@bEOD=0) begin;
    select * from VChrTrn where   MachineName=@CashierMachineName and chrtrnBatch=@BatchNo order by chrtrndbid;
end else begin;
    select * from VChrTrn where  (chrtrnBatch>=@BatchFrom and chrtrnBatch<=@BatchNo) order by chrtrndbid;
END;

--select * from VTrnPym where  (trnpymType=1)  and  {4}
SELECT TOP 0 1

--select * from VTrnFull where  {4}
SELECT TOP 0 1

--Tbl 5
select rank() OVER (ORDER BY th.trnhdrid) as rank,case when th.trnhdrVoidDate is null then '' else 'void' end as 'void', th.trnhdrRcpStr as RcpNum
,th.OrderNoDisp,th.Creator,th.trnhdrCreateDate,th.trnhdrRoundAmt,th.trnhdrVoidUserName 
, tp.trnpymType, tp.trnpymType as pymType, tp.trnpymAmt, th.trnhdrType
from VTrnHdr th LEFT OUTER JOIN TTrnPym tp ON th.trnhdrid = tp.trnhdrid where {5} order by rank


--Tbl 6
select pymtypeName,(trnpymAmt),trnpymNo,trnpymIssuerName,trnpymInvNo from VTrnPym where  {4}  and (trnpymType<>1) and trnknkoffid is null order by pymtypeName

select pymtypeName,SUM(trnpymAmt) as 'Amount',count(*) as 'Qty',pymtypeExpenses from VTrnPym  where {4} and trnknkoffid is null  group by pymtypeName,pymtypeExpenses

select isnull(SUM(trnpymAmt),0) as 'TotalAmount' from VTrnPym where  {4}  and (trnpymType=1) and trnknkoffid is null

--Tbl 9
select Desp1 as Item,Desp3  as [Description],sum(trndtlQty) as Qty,SUM(trndtlCost) as Cost,sum(trndtlPrice*trndtlQty) as Amount from VTrnDtl  where     {4}  and trnhdrVoidDate is null  group by Desp1,Desp3,trndtlPrice  order by Desp1

--Tbl 10
select Desp1 as Item,sum(trndtlQty) as Qty,SUM(trndtlCost) as Cost,sum(trndtlRcpLineAmt) as Amount from VTrnDtl  where    {4}   and trnhdrVoidDate is null  group by Desp1  order by Desp1

     ";

        // The prelude stores the transaction-id window in @trhhdridStart and @trhhdridEnd, which
        // any substituted filter can use. Without end-of-day, start is chrtrnLasttrnhdrid from the
        // cashier's type 1 record for @BatchNo. It becomes 0 when missing, and also when it equals
        // 1 in batch 1. End comes from the type 2 or 7 record, else the highest TTrnHdr id, else
        // 0. A SET from a subquery fails if more than one row matches. In @OutCat, catType 0 rows
        // come from lines with an mnitmid and 1 from lines with a stoitmid, also filtered by {15}.
        // Type 2 rows come from lines with neither, grouped only by kitchen.
        szSQL_SalesItemTrans_2 = @"

 declare @trhhdridStart int;
 declare @trhhdridEnd int;
 declare @BatchNo int;
 declare @BatchFrom int;
 declare @bEOD bit;
 declare @MachineName nvarchar(200);
 declare @CashierMachineName nvarchar(200);

 declare @dtTo datetime;
 declare @dtFrom datetime;

 declare @Pax integer;
 declare @ItemQty integer;
 declare @TakeAwayQty integer;
 declare @dtTotalTrn integer;

 declare @chrtrnRowid integer;
 declare @chrtrnMachineName nvarchar(200);
 declare @chrtrnBatch integer;

 declare @DiscountID int;
 declare @ChargesID int;
 
 set @DiscountID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='DISCOUNT'),-1);
 set @ChargesID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='EXTRA CHARGES'),-1);

 set @BatchNo={0};
 set @BatchFrom={10};
 set @MachineName=N'{1}';
 set @CashierMachineName=N'{7}';
 set @dtFrom=({2});
 set @dtTo=ISNULL(({3}), GETDATE());
 set @bEOD={11};
 




if(@bEOD=0) begin;

    set @trhhdridStart=(select chrtrnLasttrnhdrid from VChrTrn where  MachineName=@CashierMachineName and chrtrnType=1 and chrtrnBatch=@BatchNo);
    if (@BatchNo=1) begin 
        if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
    end else begin
        if @trhhdridStart is null begin set @trhhdridStart=0 end ;
    end

    select @trhhdridEnd=(select chrtrnLasttrnhdrid from VChrTrn where   MachineName=@CashierMachineName and (chrtrnType=2 or chrtrnType=7) and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;

end else begin;
  --  set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch<@BatchNo and chrtrnType=6 order by chrtrndbid desc);

    if @BatchFrom=0 begin set @trhhdridStart=0;
    end else begin;
        set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch=@BatchFrom-1 and chrtrnType=6 );
        if (@BatchFrom-1=1) begin 
            if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
         end else begin
            if @trhhdridStart is null begin set @trhhdridStart=0 end ;
         end
    end;



    select @trhhdridEnd=(select top 1 chrtrnLasttrnhdrid from VChrTrn where   chrtrnType=6 and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;
END;




--Tbl 11
--select IsNull(SUM(ROUND(trnpymAmt,2)),0) as 'TotalAmount',Count(*) as 'Qty' from VTrnPym where   trnhdrVoidDate is  null and  {4}

select IsNull(SUM(ROUND(trnhdrTotalAmt,2)),0) as 'TotaltrnhdrTotalAmt',IsNull(ROUND(SUM(trnhdrServiceFee),2),0) as 'TotaltrnhdrServiceFee'
,IsNull(ROUND(SUM(trnhdrTaxFee),2),0) as 'TotaltrnhdrTaxFee',IsNull(SUM(ROUND(trnhdrGrossAmt,2)),0) as 'TotaltrnhdrGrossAmt'
,IsNull(SUM(ROUND(trnhdrRoundAmt,2)),0) as 'TotaltrnhdrRoundAmt',Count(*) as 'Qty'
, IsNull(SUM(ROUND(trnhdrMinusAmtBeforeTax,2)),0) as 'MinusAmtBeforeTax'
, IsNull(SUM(ROUND(trnhdrMinusAmtAfterTax,2)),0) as 'MinusAmtAfterTax'
from VTrnHdr where   {4}



------------------------------------------------------------------

DECLARE @OutCat TABLE ( ItemCount int, ItemAmount money, catid  int, catName nvarchar(500), catType int, ktnid int, ktnName nvarchar(4000))

INSERT INTO @OutCat (ItemCount, ItemAmount,catid,catName,catType, ktnid,ktnName)
(select sum(trndtlQty), sum(trndtlRcpLineAmt),catitmid,CatName,0,VTrnDtl.ktnid,VTrnDtl.ktnName from VTrnDtl LEFT OUTER JOIN
                      TMnCat ON VTrnDtl.catitmid = TMnCat.mncatid where isnull(VTrnDtl.mnitmid,0)>0  
                      and   trnhdrVoidDate is  null and  {4} and trnhdrVoidDate is null 
group by catitmid,CatName,catitmid,mncatIndex,VTrnDtl.ktnName,VTrnDtl.ktnid)
ORDER BY catitmid,mncatIndex

INSERT INTO @OutCat (ItemCount, ItemAmount,catid,catName,catType, ktnid,ktnName)
(select sum(trndtlQty), sum(trndtlRcpLineAmt),catitmid,CatName,1,VTrnDtl.ktnid,VTrnDtl.ktnName from VTrnDtl LEFT OUTER JOIN
                      TStoItmCat ON VTrnDtl.catitmid = TStoItmCat.stoitmCatid where isnull(VTrnDtl.stoitmid,0)>0  
                      and   trnhdrVoidDate is  null {15} and  {4} and trnhdrVoidDate is null 
group by catitmid,CatName,catitmid,stoitmCatIndex,VTrnDtl.ktnName,VTrnDtl.ktnid)
ORDER BY catitmid,stoitmCatIndex


INSERT INTO @OutCat (ItemCount, ItemAmount,catid,catName,catType, ktnid,ktnName)
(select SUM(trndtlQty),SUM(trndtlRcpLineAmt),0,'',2,ktnid,ktnName from VTrnDtl  where isnull(VTrnDtl.mnitmid,0)=0  and isnull(VTrnDtl.stoitmid,0)=0 and   trnhdrVoidDate is  null 
 and  {4}  and trnhdrVoidDate is null 
group by ktnid,ktnName)



--Tbl 12
select * from @OutCat order by ktnName,catName

DECLARE @OutStoCat TABLE ( catName nvarchar(500),  QTY decimal, Cost money, ktnName nvarchar(4000),stoType int)

DECLARE @OutStoItm TABLE ( catName nvarchar(500), stoitmName nvarchar(500), QTY decimal, Cost money, ktnName nvarchar(4000), stoType int)

INSERT INTO @OutStoCat (catName,QTY, Cost,ktnName,stoType)
(SELECT     (TStoItmCat.stoitmCatName),  - SUM(TStoTrans.StoTransQty) AS QTY, SUM(TStoTrans.StoTransCost) AS Cost
,TKitchen.ktnName,0
FROM            TTrnHdr LEFT OUTER JOIN
                      TDocName trnhdrmcname ON TTrnHdr.trnhdrMachineNameid = trnhdrmcname.docnameid LEFT OUTER JOIN
                      TStoTrans ON TTrnHdr.trnhdrid = TStoTrans.trnhdrid LEFT OUTER JOIN
                      TKitchen ON TStoTrans.ktnid = TKitchen.ktnid LEFT OUTER JOIN
                      TStoItmAcc LEFT OUTER JOIN
                      TStoItmCat ON TStoItmAcc.stoitmCatid = TStoItmCat.stoitmCatid ON TStoTrans.stoitmid = TStoItmAcc.stoitmid
WHERE    (TStoTrans.StoTransType = 1 or TStoTrans.StoTransType = 2)  and {6}
GROUP BY TStoItmCat.stoitmCatName, TKitchen.ktnName)

INSERT INTO @OutStoCat (catName,QTY, Cost,ktnName,stoType)
(SELECT     (TStoItmCat.stoitmCatName),  - SUM(TStoTrans.StoTransQty) AS QTY, SUM(TStoTrans.StoTransCost) AS Cost
,TKitchen.ktnName,1
FROM            TTrnHdr LEFT OUTER JOIN
                      TDocName trnhdrmcname ON TTrnHdr.trnhdrMachineNameid = trnhdrmcname.docnameid LEFT OUTER JOIN
                      TStoTrans ON TTrnHdr.trnhdrid = TStoTrans.trnhdrid LEFT OUTER JOIN
                      TKitchen ON TStoTrans.ktnid = TKitchen.ktnid LEFT OUTER JOIN
                      TStoItmAcc LEFT OUTER JOIN
                      TStoItmCat ON TStoItmAcc.stoitmCatid = TStoItmCat.stoitmCatid ON TStoTrans.stoitmid = TStoItmAcc.stoitmid
WHERE    (TStoTrans.StoTransType = 9 or TStoTrans.StoTransType = 10)  and {6}
GROUP BY TStoItmCat.stoitmCatName, TKitchen.ktnName)

select * from @OutStoCat  order by ktnName,catName


INSERT INTO @OutStoItm (catName,stoitmName,QTY, Cost,ktnName,stoType)
(SELECT     (TStoItmCat.stoitmCatName), (TStoItmAcc.stoitmName), - SUM(TStoTrans.StoTransQty) AS QTY, SUM(TStoTrans.StoTransCost) AS Cost
,TKitchen.ktnName,0
FROM            TTrnHdr LEFT OUTER JOIN
                      TDocName trnhdrmcname ON TTrnHdr.trnhdrMachineNameid = trnhdrmcname.docnameid LEFT OUTER JOIN
                      TStoTrans ON TTrnHdr.trnhdrid = TStoTrans.trnhdrid LEFT OUTER JOIN
                      TKitchen ON TStoTrans.ktnid = TKitchen.ktnid LEFT OUTER JOIN
                      TStoItmAcc LEFT OUTER JOIN
                      TStoItmCat ON TStoItmAcc.stoitmCatid = TStoItmCat.stoitmCatid ON TStoTrans.stoitmid = TStoItmAcc.stoitmid
WHERE    (TStoTrans.StoTransType = 1 or TStoTrans.StoTransType = 2)  and {6}
GROUP BY TStoItmCat.stoitmCatName,TStoItmCat.stoitmCatIndex, TStoItmAcc.stoitmName, TStoItmAcc.stoitmIndex,TKitchen.ktnName)
ORDER BY TStoItmCat.stoitmCatIndex, TStoItmAcc.stoitmIndex

INSERT INTO @OutStoItm (catName,stoitmName,QTY, Cost,ktnName,stoType)
(SELECT     (TStoItmCat.stoitmCatName), (TStoItmAcc.stoitmName), - SUM(TStoTrans.StoTransQty) AS QTY, SUM(TStoTrans.StoTransCost) AS Cost
,TKitchen.ktnName,1
FROM            TTrnHdr LEFT OUTER JOIN
                      TDocName trnhdrmcname ON TTrnHdr.trnhdrMachineNameid = trnhdrmcname.docnameid LEFT OUTER JOIN
                      TStoTrans ON TTrnHdr.trnhdrid = TStoTrans.trnhdrid LEFT OUTER JOIN
                      TKitchen ON TStoTrans.ktnid = TKitchen.ktnid LEFT OUTER JOIN
                      TStoItmAcc LEFT OUTER JOIN
                      TStoItmCat ON TStoItmAcc.stoitmCatid = TStoItmCat.stoitmCatid ON TStoTrans.stoitmid = TStoItmAcc.stoitmid

WHERE    (TStoTrans.StoTransType = 9 or TStoTrans.StoTransType = 10)  and {6}
GROUP BY TStoItmCat.stoitmCatName,TStoItmCat.stoitmCatIndex, TStoItmAcc.stoitmName, TStoItmAcc.stoitmIndex,TKitchen.ktnName)
ORDER BY TStoItmCat.stoitmCatIndex, TStoItmAcc.stoitmIndex

select * from @OutStoItm  order by ktnName,catName,stoitmName



------OnHour--------
-- Tbl 15
SELECT 
       DATEPART(hour,trnhdrCreateDate) AS OnHour,
       COUNT(*) AS Totals,
       SUM(trnhdrPax) AS Pax,
       SUM(trnhdrTotalAmt) as TotalAmt,
       CASE WHEN SUM(trnhdrPax)>0 then SUM(trnhdrTotalAmt)/SUM(trnhdrPax) else 0 end as AvgSpent,
       CASE WHEN COUNT(*)>0 then SUM(trnhdrTotalAmt)/COUNT(*) else 0 end as AvgTransAmt,
       SUM(CASE WHEN SUBSTRING(OrderNoDisp,1,2)=N'TA' or SUBSTRING(OrderNoDisp,1,1)=N'-' then 1 else 0 end) AS TakeAwayQty,
       SUM(CASE WHEN SUBSTRING(OrderNoDisp,1,2)=N'TA' or SUBSTRING(OrderNoDisp,1,1)=N'-' then 0 else 1 end) AS DineInQty

FROM VTrnHdr  where   trnhdrVoidDate is  null and   {4}
GROUP BY DATEPART(hour,trnhdrCreateDate)
order by DATEPART(hour,trnhdrCreateDate)

------Transcation by--------
-- Tbl 16
SELECT 
		Creator,
       COUNT(*) AS Totals,
       SUM(trnhdrPax) AS Pax,
       SUM(trnhdrTotalAmt) as TotalAmt,
       SUM(trnhdrRoundAmt) as TotalRoundAmt,
       CASE WHEN SUM(trnhdrPax)>0 then SUM(trnhdrTotalAmt)/SUM(trnhdrPax) else 0 end as AvgSpent,
       CASE WHEN COUNT(*)>0 then SUM(trnhdrTotalAmt)/COUNT(*) else 0 end as AvgTransAmt,
       SUM(CASE WHEN SUBSTRING(OrderNoDisp,1,2)=N'TA' or SUBSTRING(OrderNoDisp,1,1)=N'-' then 1 else 0 end) AS TakeAwayQty,
       SUM(CASE WHEN SUBSTRING(OrderNoDisp,1,2)=N'TA' or SUBSTRING(OrderNoDisp,1,1)=N'-' then 0 else 1 end) AS DineInQty

FROM VTrnHdr  where   trnhdrVoidDate is  null and {4}
GROUP BY Creator
order by Creator;


-- Tbl 17
SELECT sum(trndtlRcpLineAmt) as Amount, SUM(trndtlQty) as Qty,  catitmid, trndtlDesp1, ISNULL(VCatHierachy.mncatHierachyName,'Non') as mncatHierachyName
  FROM    VTrnFull LEFT OUTER JOIN  VCatHierachy ON VTrnFull.catitmid = VCatHierachy.mncatid
  where   trnhdrVoidDate is  null  and VTrnFull.stoitmid=0 and {4}
  group by  catitmid,mncatHierachyName,trndtlDesp1
  order by catitmid,mncatHierachyName,trndtlDesp1



-- Tbl 18
SELECT     VTrnFull.OrderByUser, trndtlDesp1, SUM(VTrnFull.trndtlCommission) AS Commission, SUM(VTrnFull.trndtlQty) 
                      AS Qty
FROM         VTrnFull 
where trnhdrVoidDate is null and VTrnFull.trndtlCommission>0 and {4}
GROUP BY VTrnFull.OrderByUser, trndtlDesp1 order by VTrnFull.OrderByUser

-- Tbl 19
SELECT     VTrnFull.OrderByUser, SUM(VTrnFull.trndtlCommission) AS Commission, SUM(VTrnFull.trndtlQty) 
                      AS Qty
FROM         VTrnFull 
where trnhdrVoidDate is null and VTrnFull.trndtlCommission>0 and {4}
GROUP BY VTrnFull.OrderByUser Order by OrderByUser

-- Tbl 20
SELECT     BillUserName, SUM(trnhdrRoundAmt) AS trnhdrRoundAmt, COUNT(*) AS Qty
FROM         VTrnHdr 
where BillUserName<>N'' and {4}
GROUP BY BillUserName Order by BillUserName


     ";

        // When @bEOD is 1, the window ignores the machine. Start is the last id on the type 6
        // record of batch @BatchFrom-1; it is 0 when @BatchFrom is 0 or no record exists. End is
        // the type 6 record of @BatchNo, with the same fallbacks. Example: @BatchFrom=5 and
        // @BatchNo=7 cover the ids after batch 4's type 6 mark up to batch 7's. The log sets
        // append {8} after the BETWEEN test, which includes both ends, so {8} must be empty or
        // begin with a connective such as AND. In Tbl 35, a pax total of 1 or NULL reports 0 and
        // 0.
        szSQL_SalesItemTrans_3 = @"

 declare @trhhdridStart int;
 declare @trhhdridEnd int;
 declare @BatchNo int;
 declare @BatchFrom int;
 declare @bEOD bit;
 declare @MachineName nvarchar(200);
 declare @CashierMachineName nvarchar(200);

 declare @dtTo datetime;
 declare @dtFrom datetime;

 declare @Pax integer;
 declare @ItemQty integer;
 declare @TakeAwayQty integer;
 declare @dtTotalTrn integer;

 declare @chrtrnRowid integer;
 declare @chrtrnMachineName nvarchar(200);
 declare @chrtrnBatch integer;

 declare @DiscountID int;
 declare @ChargesID int;
 
 set @DiscountID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='DISCOUNT'),-1);
 set @ChargesID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='EXTRA CHARGES'),-1);

 set @BatchNo={0};
 set @BatchFrom={10};
 set @MachineName=N'{1}';
 set @CashierMachineName=N'{7}';
 set @dtFrom=({2});
 set @dtTo=ISNULL(({3}), GETDATE());
 set @bEOD={11};
 




if(@bEOD=0) begin;

    set @trhhdridStart=(select chrtrnLasttrnhdrid from VChrTrn where  MachineName=@CashierMachineName and chrtrnType=1 and chrtrnBatch=@BatchNo);
    if (@BatchNo=1) begin 
        if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
    end else begin
        if @trhhdridStart is null begin set @trhhdridStart=0 end ;
    end

    select @trhhdridEnd=(select chrtrnLasttrnhdrid from VChrTrn where   MachineName=@CashierMachineName and (chrtrnType=2 or chrtrnType=7) and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;

end else begin;
  --  set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch<@BatchNo and chrtrnType=6 order by chrtrndbid desc);

    if @BatchFrom=0 begin set @trhhdridStart=0;
    end else begin;
        set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch=@BatchFrom-1 and chrtrnType=6 );
        if (@BatchFrom-1=1) begin 
            if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
         end else begin
            if @trhhdridStart is null begin set @trhhdridStart=0 end ;
         end
    end;



    select @trhhdridEnd=(select top 1 chrtrnLasttrnhdrid from VChrTrn where   chrtrnType=6 and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;
END;




-- Tbl 21
select chrtrnType,SUM(chrtrnAmount) as 'Amount',count(*) as 'Qty' from VChrTrn where  {9} Group by chrtrnType



------Statistic---Log--------
-- Tbl 22
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0)  as 'TotalDeleteItem' from VLog  where  LogTypeid=1 and  LogTime between @dtFrom and @dtTo  {8}
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0)  as 'TotalModifyItem' from VLog  where  LogTypeid=2  and  LogTime between @dtFrom and @dtTo  {8}
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0)  as 'TotalDeleteTable' from VLog  where  LogTypeid=3 and  LogTime between @dtFrom and @dtTo  {8}
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0)  as 'TotalVoid' from VLog  where  LogTypeid=5 and   LogTime between @dtFrom and @dtTo  {8}
select Count(*) as 'TotalCount', 0 'TotalOpenDrawer' from VLog  where  LogTypeid=6 and   LogTime between @dtFrom and @dtTo  {8}



------BillUser--------
-- Tbl 27
SELECT COUNT(*) as Qty,	SUM(trnhdrRoundAmt) as 'Amount',BillUserName  FROM VTrnHdr  where BillUserName<>N'' and  {4} group by BillUserName order by BillUserName

-- Tbl 28, 29
select * from VChrTrn where  chrtrnCreateTime between @dtFrom and @dtTo  order by MachineName,chrtrndbid
select chrtrnType,SUM(chrtrnAmount)as Amount,count(*) as 'Qty' from VChrTrn where  chrtrnCreateTime between @dtFrom and @dtTo group by chrtrnType

-- Tbl 30
SELECT BillUserName,sum(trndtlRcpLineAmt) as Amount, SUM(trndtlQty) as Qty,  catitmid, trndtlDesp1, ISNULL(VCatHierachy.mncatHierachyName,'Non') as mncatHierachyName
  FROM    VTrnFull LEFT OUTER JOIN  VCatHierachy ON VTrnFull.catitmid = VCatHierachy.mncatid
  where   trnhdrVoidDate is  null  and VTrnFull.stoitmid=0  and {4}
  group by  BillUserName,catitmid,mncatHierachyName,trndtlDesp1
  order by BillUserName,catitmid,mncatHierachyName,trndtlDesp1





----------------------------------------------
----------------------------------------------
------Payment----------
-- Tbl 31,32,33
select  isnull(KtnName,'') as KtnName,IsNull(SUM(trndtlQty),0) as 'Qty', IsNull(SUM(trndtlRcpLineAmt),0) as 'Amount' from VTrnDtl where trnhdrVoidDate is  null {15} and  {4} group by KtnName
select  Count(*) as 'Qty', IsNull(SUM(trnhdrRoundAmt),0) as 'Amount' from VTrnHdr where trnhdrVoidDate is  null and   {4}
select  Count(*) as 'Qty', IsNull(SUM(trndtlPropAddAmt),0) as 'Amount' from VTrnDtl where trnhdrVoidDate is  null and   {4} and trndtlPropAddAmt<>0

------Payment----------
-- Tbl 34
select Count(*) as Qty, ISNull(SUM(trnhdrRoundAmt-trnhdrTotalAmt),0) as 'Amount' from VTrnHdr where trnhdrRoundAmt-trnhdrTotalAmt<>0 and  trnhdrVoidDate is  null and   {4}

------Statistic---Item Qty--------

-- Tbl 35
set @Pax=(select SUM(trnhdrPax)  from VTrnHdr  where    trnhdrVoidDate is  null and   {4}   )
if(@Pax>1) begin
	select @Pax as PAX,SUM(trnhdrRoundAmt)/@Pax as 'AvgSpent' from VTrnHdr  where    trnhdrVoidDate is  null and   {4} 
end else begin
	select 0 as PAX,0	as 'AvgSpent'
end
set @ItemQty=(select SUM(trndtlQty)  from VTrnFull  where    trnhdrVoidDate is  null and   {4}   )
if(@ItemQty>0) begin
	select @ItemQty as 'TotalItemQty', SUM(trndtlRcpLineAmt)/@ItemQty as 'AvgSpent' from VTrnFull  where    trnhdrVoidDate is  null and   {4}  
end else begin
	select 0 as 'TotalItemQty',0	as 'AvgSpent'
end

set @dtTotalTrn=(select Count(*)  from VTrnHdr  where    trnhdrVoidDate is  null and  {4}    )
if(@dtTotalTrn>0) begin
	select @dtTotalTrn as 'TotalTransaction', SUM(trnhdrRoundAmt)/@dtTotalTrn as 'AvgTransactionSpent' from VTrnHdr  where    trnhdrVoidDate is  null and   {4}    and trnhdrVoidDate is null 
end else begin
	select 0 as 'TotalTransaction',0	as 'AvgTransactionSpent'
end

------Statistic---Dine in take away--------
-- Tbl 38
select Count(*) as 'TakeAwayQty',IsNull(SUM(trnhdrRoundAmt),0)  as 'TakeAwayAmt' from VTrnHdr  where    trnhdrVoidDate is  null and   {4}    and (OrderNoDisp LIKE '-%' or OrderNoDisp LIKE 'TA%') 
select Count(*) as 'DineInQty',IsNull(SUM(trnhdrRoundAmt),0)  as 'DineInAmt' from VTrnHdr  where    trnhdrVoidDate is  null and   {4}    and Not(OrderNoDisp LIKE '-%' or OrderNoDisp LIKE 'TA%') 
select Count(*) as 'AllQty',IsNull(SUM(trnhdrRoundAmt),0)  as 'AllAmt' from VTrnHdr  where    trnhdrVoidDate is  null and  {4} 

     ";

        // Tbl 45's DiffAmount is the negated gap between list value and receipt value. Price 10,
        // property add-on 2 and qty 3 give 36; a receipt line of 30 reports -6. The Tbl 47 loop
        // runs only when the TCommon row with comid 54 has comInt32 above 0; otherwise both its
        // sets still appear, empty. For each batch and machine chosen by {9}, it sums non-void
        // headers with ids after the type 1 mark up to the type 2 mark, skipping trnhdrType 4 and
        // 8. For example, marks 100 and 135 cover ids 101 to 135. A pair missing either mark is
        // skipped.
        szSQL_SalesItemTrans_4 = @"

 declare @trhhdridStart int;
 declare @trhhdridEnd int;
 declare @BatchNo int;
 declare @BatchFrom int;
 declare @bEOD bit;
 declare @MachineName nvarchar(200);
 declare @CashierMachineName nvarchar(200);

 declare @dtTo datetime;
 declare @dtFrom datetime;

 declare @Pax integer;
 declare @ItemQty integer;
 declare @TakeAwayQty integer;
 declare @dtTotalTrn integer;

 declare @chrtrnRowid integer;
 declare @chrtrnMachineName nvarchar(200);
 declare @chrtrnBatch integer;

 declare @DiscountID int;
 declare @ChargesID int;
 
 set @DiscountID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='DISCOUNT'),-1);
 set @ChargesID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='EXTRA CHARGES'),-1);

 set @BatchNo={0};
 set @BatchFrom={10};
 set @MachineName=N'{1}';
 set @CashierMachineName=N'{7}';
 set @dtFrom=({2});
 set @dtTo=ISNULL(({3}), GETDATE());
 set @bEOD={11};
 




if(@bEOD=0) begin;

    set @trhhdridStart=(select chrtrnLasttrnhdrid from VChrTrn where  MachineName=@CashierMachineName and chrtrnType=1 and chrtrnBatch=@BatchNo);
    if (@BatchNo=1) begin 
        if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
    end else begin
        if @trhhdridStart is null begin set @trhhdridStart=0 end ;
    end

    select @trhhdridEnd=(select chrtrnLasttrnhdrid from VChrTrn where   MachineName=@CashierMachineName and (chrtrnType=2 or chrtrnType=7) and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;

end else begin;
  --  set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch<@BatchNo and chrtrnType=6 order by chrtrndbid desc);

    if @BatchFrom=0 begin set @trhhdridStart=0;
    end else begin;
        set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch=@BatchFrom-1 and chrtrnType=6 );
        if (@BatchFrom-1=1) begin 
            if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
         end else begin
            if @trhhdridStart is null begin set @trhhdridStart=0 end ;
         end
    end;



    select @trhhdridEnd=(select top 1 chrtrnLasttrnhdrid from VChrTrn where   chrtrnType=6 and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;
END;




------Payment----------
-- Tbl 41
select pymtypeName,SUM(trnpymAmt) as 'Amount', IsNull(count(*),0) as 'Qty' from VTrnPym  where  {4} and (pymtypeid<>1) and trnknkoffid is null group by pymtypeName
select pymtypeName,SUM(trnpymAmt) as 'Amount', IsNull(count(*),0) as 'Qty' from VTrnPym  where  {4} and (pymtypeid=1) and trnknkoffid is null group by pymtypeName

------TAX----------
-- Tbl 43
select isnull(count(*),0) as 'TotalCount' ,isnull(SUM(trnhdrGrossAmt),0) as 'TotalAmount' ,isnull(SUM(trnhdrServiceFee),0) as 'ServiceFee' , trnhdrServicePercent from VTrnHdr where  {4}   and (trnhdrServiceFee<>0) GROUP BY trnhdrServicePercent
select isnull(count(*),0) as 'TotalCount' ,isnull(SUM(trnhdrGrossAmt),0) as 'TotalAmount' ,isnull(SUM(trnhdrTaxFee),0) as 'GovFee',trnhdrTaxPercent from VTrnHdr where  {4}   and (trnhdrTaxFee<>0) GROUP BY trnhdrTaxPercent

        
------Discount--------
-- Tbl 45
select  [trndtlPropMinusPercent] as 'FixPercent',count(*) as 'Qty',-SUM((([trndtlPrice]+[trndtlPropAddAmt])*[trndtlQty])-[trndtlRcpLineAmt]) as 'DiffAmount' from [VTrnDtl] where [trndtlPropMinusPercent] <> 0  and trnhdrVoidDate is  null and  {4} group by [trndtlPropMinusPercent] order by [trndtlPropMinusPercent] desc
select  [trndtlPropMinusAmt] as 'FixAmount',count(*) as 'Qty',-SUM((([trndtlPrice]+[trndtlPropAddAmt])*[trndtlQty])-[trndtlRcpLineAmt]) as 'DiffAmount' from [VTrnDtl] where [trndtlPropMinusAmt] <> 0  and trnhdrVoidDate is  null and  {4}  group by [trndtlPropMinusAmt] order by [trndtlPropMinusAmt] desc

------Chr--------
-- Tbl 47
declare @TotalSales money
declare @TotalTrans int
declare @chrtrnUserName nvarchar(255)
DECLARE @tmpStart int;
DECLARE @tmpEnd int;
DECLARE @ChrBatchTbl TABLE (rowid int, chrtrnBatch int, chrtrnMachineName nvarchar(200));
DECLARE @ChrTbl TABLE (chrtrnUserName nvarchar(255),TotalSales money,TotalTrans int, MachineName nvarchar(200));

if((select comInt32 from TCommon where comid=54)>0) begin;

    insert @ChrBatchTbl(rowid,chrtrnBatch,chrtrnMachineName) (select ROW_NUMBER() OVER(ORDER BY chrtrnBatch),chrtrnBatch,MachineName from VChrTrn where   {9} group by chrtrnBatch,MachineName);


    DECLARE OpenCatid SCROLL  CURSOR FOR     
    Select rowid from @ChrBatchTbl  Order by rowid;

    OPEN OpenCatid;
    FETCH NEXT FROM OpenCatid INTO @chrtrnRowid;
    WHILE @@FETCH_STATUS = 0 BEGIN;
        set @chrtrnMachineName=(Select chrtrnMachineName from @ChrBatchTbl where rowid=@chrtrnRowid);
        set @chrtrnBatch=(Select chrtrnBatch from @ChrBatchTbl where rowid=@chrtrnRowid);


	        set @tmpStart=(Select IsNull(chrtrnLasttrnhdrid,-1) from VChrTrn where chrtrnBatch=@chrtrnBatch and MachineName=@chrtrnMachineName and chrtrnType=1);

	        if @tmpStart<>-1 begin;
		        set @tmpEnd=(Select IsNull(chrtrnLasttrnhdrid,-1) from VChrTrn where  MachineName=@chrtrnMachineName and chrtrnBatch=@chrtrnBatch and chrtrnType=2);
		        if @tmpEnd>-1 begin;
			        set @TotalSales=(select   IsNull(SUM(trnhdrRoundAmt),0) as 'Amount' from VTrnHdr where trnhdrVoidDate is  null and  MachineName=@chrtrnMachineName and  trnhdrid > @tmpStart and trnhdrid <= @tmpEnd and trnhdrType<>4 and trnhdrType<>8 );
			        set @TotalTrans=(select   count(*) from VTrnHdr where trnhdrVoidDate is  null  and  MachineName=@chrtrnMachineName and   trnhdrid > @tmpStart and trnhdrid <= @tmpEnd and trnhdrType<>4 and trnhdrType<>8 );
			        set @chrtrnUserName=(select   chrtrnUserName from VChrTrn where  MachineName=@chrtrnMachineName and   chrtrnBatch=@chrtrnBatch and chrtrnType=2 );
			        insert INTO @ChrTbl(chrtrnUserName, TotalSales,TotalTrans,MachineName) 
					        VALUES(@chrtrnUserName,@TotalSales,@TotalTrans,@chrtrnMachineName);
		        end;

	        end;
	    FETCH NEXT FROM OpenCatid INTO @chrtrnRowid;
    END;
    CLOSE OpenCatid;
    DEALLOCATE OpenCatid;
END;

select * from @ChrTbl order by MachineName,chrtrnUserName;
select SUM(TotalSales) as TotalSales,SUM(TotalTrans) as TotalTrans,MachineName,chrtrnUserName from @ChrTbl group by MachineName,chrtrnUserName  order by MachineName,chrtrnUserName;


----Deposit----

--Tbl 49

select IsNull(SUM(ROUND(trnhdrTotalAmt,2)),0) as 'TotaltrnhdrTotalAmt',IsNull(ROUND(SUM(trnhdrServiceFee),2),0) as 'TotaltrnhdrServiceFee'
,IsNull(ROUND(SUM(trnhdrTaxFee),2),0) as 'TotaltrnhdrTaxFee',IsNull(SUM(ROUND(trnhdrGrossAmt,2)),0) as 'TotaltrnhdrGrossAmt'
,IsNull(SUM(ROUND(trnhdrRoundAmt,2)),0) as 'TotaltrnhdrRoundAmt',Count(*) as 'Qty'
, IsNull(SUM(ROUND(trnhdrMinusAmtBeforeTax,2)),0) as 'MinusAmtBeforeTax'
, IsNull(SUM(ROUND(trnhdrMinusAmtAfterTax,2)),0) as 'MinusAmtAfterTax'
from VTrnHdr where  {12}

--Tbl 50
select rank() OVER (ORDER BY th.trnhdrid) as rank,case when th.trnhdrVoidDate is null then '' else 'void' end as 'void', th.trnhdrRcpStr as RcpNum
,th.OrderNoDisp,th.Creator,th.trnhdrCreateDate,th.trnhdrRoundAmt,th.trnhdrVoidUserName 
, tp.trnpymType, tp.trnpymType as pymType, tp.trnpymAmt
from VTrnHdr th RIGHT OUTER JOIN TTrnPym tp ON th.trnhdrid = tp.trnhdrid where {14} order by rank





     ";

        // Tbl 56 merges explicit discount lines (stoitmid=@DiscountID) with the computed gap of
        // lines carrying a percent or amount discount. UNION drops exact duplicate rows, so two
        // identical lines on one receipt at the same time print once. Tbl 62 covers all time:
        // rounded totals of type 4 or 8 headers minus every knock-off total, with each side 0 when
        // empty. Tbl 63 values every stock movement at the moving average for its item and branch,
        // counting a missing average as 0. Tbl 65 shifts each type-25 row's time by {18} minutes
        // before the window test; with 480, a row at 01:00 is tested as 09:00.
        szSQL_SalesItemTrans_5 = @"

 declare @trhhdridStart int;
 declare @trhhdridEnd int;
 declare @BatchNo int;
 declare @BatchFrom int;
 declare @bEOD bit;
 declare @MachineName nvarchar(200);
 declare @CashierMachineName nvarchar(200);

 declare @dtTo datetime;
 declare @dtFrom datetime;

 declare @Pax integer;
 declare @ItemQty integer;
 declare @TakeAwayQty integer;
 declare @dtTotalTrn integer;

 declare @chrtrnRowid integer;
 declare @chrtrnMachineName nvarchar(200);
 declare @chrtrnBatch integer;

 declare @DiscountID int;
 declare @ChargesID int;
 
 set @DiscountID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='DISCOUNT'),-1);
 set @ChargesID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='EXTRA CHARGES'),-1);

 set @BatchNo={0};
 set @BatchFrom={10};
 set @MachineName=N'{1}';
 set @CashierMachineName=N'{7}';
 set @dtFrom=({2});
 set @dtTo=ISNULL(({3}), GETDATE());
 set @bEOD={11};
 




if(@bEOD=0) begin;

    set @trhhdridStart=(select chrtrnLasttrnhdrid from VChrTrn where  MachineName=@CashierMachineName and chrtrnType=1 and chrtrnBatch=@BatchNo);
    if (@BatchNo=1) begin 
        if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
    end else begin
        if @trhhdridStart is null begin set @trhhdridStart=0 end ;
    end

    select @trhhdridEnd=(select chrtrnLasttrnhdrid from VChrTrn where   MachineName=@CashierMachineName and (chrtrnType=2 or chrtrnType=7) and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;

end else begin;
  --  set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch<@BatchNo and chrtrnType=6 order by chrtrndbid desc);

    if @BatchFrom=0 begin set @trhhdridStart=0;
    end else begin;
        set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch=@BatchFrom-1 and chrtrnType=6 );
        if (@BatchFrom-1=1) begin 
            if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
         end else begin
            if @trhhdridStart is null begin set @trhhdridStart=0 end ;
         end
    end;



    select @trhhdridEnd=(select top 1 chrtrnLasttrnhdrid from VChrTrn where   chrtrnType=6 and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;
END;



--Tbl 51
select pymtypeName,(trnpymAmt),trnpymNo,trnpymIssuerName,trnpymInvNo from VTrnPym where {12} and (trnpymType<>1) and trnknkoffid is null order by pymtypeName

--Tbl 52
select pymtypeName,SUM(trnpymAmt) as 'Amount',count(*) as 'Qty',pymtypeExpenses from VTrnPym  where {12} and trnknkoffid is null  group by pymtypeName,pymtypeExpenses

--Tbl 53
select isnull(SUM(trnpymAmt),0) as 'TotalAmount' from VTrnPym where {12}  and (trnpymType=1) and trnknkoffid is null

--Tbl 54 Discount and Extra Chargers
select  trndtlLineType, IsNull(SUM(trndtlQty),0) as 'Qty', IsNull(SUM(trndtlRcpLineAmt),0) as 'Amount' from VTrnDtl where trnhdrVoidDate is  null AND trndtlLineType IN (9,12) and  {4} group by trndtlLineType

-- Tbl 55, Log
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0)  as 'TotalReprintDepartment' from VLog  where  LogTypeid=8 and  LogTime between @dtFrom and @dtTo  {8}


-- Tbl 56, Discount Transaction
SELECT trnhdrCreateDate, trnhdrRcpStr as RcpNum, trndtlRcpLineAmt, case when trnhdrVoidDate is null then '' else 'void' end as 'void' FROM VTrnFull WHERE {4} AND stoitmid=@DiscountID
UNION
SELECT trnhdrCreateDate, trnhdrRcpStr as RcpNum, -((([trndtlPrice]+[trndtlPropAddAmt])*[trndtlQty])-[trndtlRcpLineAmt]) as 'trndtlRcpLineAmt', case when trnhdrVoidDate is null then '' else 'void' end as 'void' FROM VTrnFull WHERE ([trndtlPropMinusPercent] <> 0 OR [trndtlPropMinusAmt] <> 0) AND {4} 

-- Tbl 57, Extra Charges Transaction
SELECT trnhdrCreateDate, trnhdrRcpStr as RcpNum, trndtlRcpLineAmt, case when trnhdrVoidDate is null then '' else 'void' end as 'void' FROM VTrnFull WHERE {4} AND stoitmid=@ChargesID


----Invoice----

--Tbl 58
select IsNull(SUM(ROUND(trnhdrTotalAmt,2)),0) as 'TotaltrnhdrTotalAmt',IsNull(ROUND(SUM(trnhdrServiceFee),2),0) as 'TotaltrnhdrServiceFee'
,IsNull(ROUND(SUM(trnhdrTaxFee),2),0) as 'TotaltrnhdrTaxFee',IsNull(SUM(ROUND(trnhdrGrossAmt,2)),0) as 'TotaltrnhdrGrossAmt'
,IsNull(SUM(ROUND(trnhdrRoundAmt,2)),0) as 'TotaltrnhdrRoundAmt',Count(*) as 'Qty'
, IsNull(SUM(ROUND(trnhdrMinusAmtBeforeTax,2)),0) as 'MinusAmtBeforeTax'
, IsNull(SUM(ROUND(trnhdrMinusAmtAfterTax,2)),0) as 'MinusAmtAfterTax'
from VTrnHdr where  {16}

--Tbl 59
SELECT trnknkoffDocDate, trnknkoffDocNo, trnknkoffCreateDate, trnknkoffTotalAmt FROM VTrnKnkOff where {17}

--Tbl 60
SELECT pymtypeName, SUM(trnpymAmt) as amount from VTrnKnkOffMapPym where {17} and (trnpymType<>1) group by pymtypeName order by pymtypeName

--Tbl 61
select isnull(SUM(trnpymAmt),0) as 'TotalAmount' from VTrnKnkOffMapPym where {17} and (trnpymType=1)

--Tbl 62 Invoice Outstanding Amount as at date
SELECT GETDATE() as DateAsAt, ISNULL((SELECT SUM(trnhdrRoundAmt) FROM TTrnHdr WHERE trnhdrType IN (4,8)),0) - ISNULL((SELECT SUM(trnknkoffTotalAmt) FROM TTrnKnkOff),0) as 'Amt'

--Tbl 63 Stock Balance Amount as at date
SELECT GETDATE() as DateAsAt, ROUND(SUM(ISNULL(StoTransQty,0)*ISNULL(stoitmMvAvg,0)),2) as 'Amt' FROM TStoTrans LEFT JOIN TStoItmMvg ON TStoTrans.stoitmid=TStoItmMvg.stoitmid AND TStoTrans.bchid=TStoItmMvg.bchid

--Tbl 64
if(@bEOD=0) begin;
    SELECT TOP 0 1
end else begin;
	SELECT TOP 1 * FROM VChrTrn WHERE chrtrnType=6 AND chrtrnBatch<@BatchNo ORDER BY chrtrndbid desc
END;

--Tbl 65
SELECT stoitmid, stoitmName, SUM(StoTransQty) as 'QTY' FROM VStoTrans 
WHERE StoTransType=25 AND DATEADD(MINUTE,{18},StoTransCreateDate) between @dtFrom and @dtTo
GROUP BY stoitmid, stoitmName
ORDER BY stoitmName

--Tbl 66
select pymtypeName,SUM(trnpymAmt) as 'Amount', count(*) as 'Qty', pymtypeExpenses from VTrnPym  where {13} and trnknkoffid is null  group by pymtypeName,pymtypeExpenses

--Tbl 67
select pymtypeName, trnpymIssuerName, SUM(trnpymAmt) as 'Amount', count(*) as 'Qty' from VTrnPym  where {4} and trnpymIssuerName<>'' and trnknkoffid is null  group by pymtypeName, trnpymIssuerName

--Tbl 68
select pymtypeName, trnpymIssuerName, SUM(trnpymAmt) as 'Amount', count(*) as 'Qty' from VTrnPym  where {12} and trnpymIssuerName<>'' and trnknkoffid is null  group by pymtypeName, trnpymIssuerName

     ";

        // Scripts _6 to _10 use a different prelude. Without end-of-day, start comes from the
        // cashier's type 1 record of @BatchFrom rather than @BatchNo, so the window runs from the
        // start of @BatchFrom to the end of @BatchNo. With end-of-day, an @BatchNo of 0 becomes
        // the highest TChrTrn batch before the end lookup and Tbl 2. VTrnPym rows matching {19}
        // are copied once into @tblTrnPym, and every later payment set filters only that copy. So
        // {19} must cover every row that {4}, {12}, {13}, {21} and {22} need, and those filters
        // may use only the copy's columns.
        szSQL_SalesItemTrans_6 = @"

 declare @trhhdridStart int;
 declare @trhhdridEnd int;
 declare @BatchNo int;
 declare @BatchFrom int;
 declare @bEOD bit;
 declare @MachineName nvarchar(200);
 declare @CashierMachineName nvarchar(200);

 declare @dtTo datetime;
 declare @dtFrom datetime;

 declare @Pax integer;
 declare @ItemQty integer;
 declare @TakeAwayQty integer;
 declare @dtTotalTrn integer;

 declare @chrtrnRowid integer;
 declare @chrtrnMachineName nvarchar(200);
 declare @chrtrnBatch integer;

 declare @DiscountID int;
 declare @ChargesID int;
 declare @RptSel bigint

 set @DiscountID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='DISCOUNT'),-1);
 set @ChargesID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='EXTRA CHARGES'),-1);

 set @BatchNo={0};
 set @BatchFrom={10};
 set @MachineName=N'{1}';
 set @CashierMachineName=N'{7}';
 set @dtFrom=({2});
 set @dtTo=ISNULL(({3}), GETDATE());
 set @bEOD={11};
 set @RptSel={20};
 

if(@bEOD=0) begin;

    set @trhhdridStart=(select chrtrnLasttrnhdrid from VChrTrn where  MachineName=@CashierMachineName and chrtrnType=1 and chrtrnBatch=@BatchFrom);
    if (@BatchFrom=1) begin 
        if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
    end else begin
        if @trhhdridStart is null begin set @trhhdridStart=0 end ;
    end

    select @trhhdridEnd=(select chrtrnLasttrnhdrid from VChrTrn where   MachineName=@CashierMachineName and (chrtrnType=2 or chrtrnType=7) and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;

end else begin;
  --  set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch<@BatchNo and chrtrnType=6 order by chrtrndbid desc);

    if @BatchFrom=0 begin set @trhhdridStart=0;
    end else begin;
        set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch=@BatchFrom-1 and chrtrnType=6 );
        if (@BatchFrom-1=1) begin 
            if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
         end else begin
            if @trhhdridStart is null begin set @trhhdridStart=0 end ;
         end
    end;


    IF @BatchNo=0 BEGIN set @BatchNo=(SELECT MAX(chrtrnBatch) FROM TChrTrn) END;
    select @trhhdridEnd=(select top 1 chrtrnLasttrnhdrid from VChrTrn where   chrtrnType=6 and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;
END;

DECLARE @tblTrnPym TABLE (
		trnhdrid [int], bchid [int], trnhdrType [int], pymtypeid [int], trnpymType [int], trnknkoffid [int], 
		pymtypeExpenses [bit], 
		trnhdrCreateDate [datetime], trnhdrVoidDate [datetime], 
		trnhdrVoidUserName [nvarchar](4000), trnhdrRcpPrfx [nvarchar](4000), trnhdrRcpStr [nvarchar](4000), OrderNoDisp [nvarchar](4000), Creator [nvarchar](4000), 
		pymtypeName [nvarchar](4000), trnpymNo [nvarchar](4000), trnpymIssuerName [nvarchar](4000), trnpymInvNo [nvarchar](4000), MachineName [nvarchar](4000), 
		trnhdrRoundAmt [money], trnpymAmt [money])
INSERT INTO @tblTrnPym (
		trnhdrid, bchid, trnhdrType, pymtypeid, trnpymType, trnknkoffid, 
		pymtypeExpenses, 
		trnhdrCreateDate, trnhdrVoidDate, 
		trnhdrVoidUserName, trnhdrRcpPrfx, trnhdrRcpStr, OrderNoDisp, Creator, pymtypeName, trnpymNo, trnpymIssuerName, trnpymInvNo, MachineName, 
		trnhdrRoundAmt, trnpymAmt)
SELECT  trnhdrid, bchid, trnhdrType, pymtypeid, trnpymType, trnknkoffid, 
		pymtypeExpenses, 
		trnhdrCreateDate, trnhdrVoidDate, 
		trnhdrVoidUserName, trnhdrRcpPrfx, trnhdrRcpStr, OrderNoDisp, Creator, pymtypeName , trnpymNo , trnpymIssuerName , trnpymInvNo , MachineName , 
		trnhdrRoundAmt, trnpymAmt
FROM	VTrnPym 
WHERE   {19} 
ORDER BY trnhdrid


------TCompany--------
--Tbl 0 
select  * from TCompany; 

------TPntInfo--------
--Tbl 1 
Select * from TPntInfo where piType=1 AND piPCName=@MachineName;

------VChrTrn--------
--Tbl 2 
if(@bEOD=0) begin;
    select * from VChrTrn where   MachineName=@CashierMachineName and chrtrnBatch=@BatchNo order by chrtrndbid;
end else begin;
    select * from VChrTrn where  (chrtrnBatch>=@BatchFrom and chrtrnBatch<=@BatchNo) order by chrtrndbid;
END;

------VTrnPymCash--------
--Tbl 3 
SELECT TOP 0 1

------VTrnFull--------
--Tbl 4 
SELECT TOP 0 1

------VTrnPymOther--------
--Tbl 6 
select pymtypeName,(trnpymAmt),trnpymNo,trnpymIssuerName,trnpymInvNo,trnhdrRcpStr from @tblTrnPym where  {4}  and (trnpymType<>1) and trnknkoffid is null order by pymtypeName, trnhdrid

------VTrnPymGroup--------
--Tbl 7 
select pymtypeName,SUM(trnpymAmt) as 'Amount',count(*) as 'Qty',pymtypeExpenses from @tblTrnPym  where {4} and trnknkoffid is null  group by pymtypeName,pymtypeExpenses

------VTrnPymTotalCash--------
--Tbl 8 
select isnull(SUM(trnpymAmt),0) as 'TotalAmount' from @tblTrnPym where  {4}  and (trnpymType=1) and trnknkoffid is null

------MediaOther----------
-- Tbl 9
select pymtypeName,SUM(trnpymAmt) as 'Amount', IsNull(count(*),0) as 'Qty' from @tblTrnPym  where  {4} and (pymtypeid<>1) and trnknkoffid is null group by pymtypeName

------MediaCash----------
-- Tbl 10
select pymtypeName,SUM(trnpymAmt) as 'Amount', IsNull(count(*),0) as 'Qty' from @tblTrnPym  where  {4} and (pymtypeid=1) and trnknkoffid is null group by pymtypeName

----DepositTransaction----
--Tbl 11
select case when trnhdrVoidDate is null then '' else 'void' end as 'void', trnhdrRcpStr as RcpNum
,OrderNoDisp,Creator,trnhdrCreateDate,trnhdrRoundAmt,trnhdrVoidUserName 
, trnpymType, trnpymType as pymType, trnpymAmt, trnhdrType from @tblTrnPym where {12} order by trnhdrid

----DepositVTrnPymOther----
--Tbl 12
select pymtypeName,(trnpymAmt),trnpymNo,trnpymIssuerName,trnpymInvNo,trnhdrRcpStr from @tblTrnPym where {12} and (trnpymType<>1) and trnknkoffid is null order by pymtypeName, trnhdrid

----DepositVTrnPymGroup----
--Tbl 13
select pymtypeName,SUM(trnpymAmt) as 'Amount',count(*) as 'Qty',pymtypeExpenses from @tblTrnPym  where {12} and trnknkoffid is null  group by pymtypeName,pymtypeExpenses

----DepositVTrnPymTotalCash----
--Tbl 14
select isnull(SUM(trnpymAmt),0) as 'TotalAmount' from @tblTrnPym where {12}  and (trnpymType=1) and trnknkoffid is null

----VTrnPymTotal----
--Tbl 15
select pymtypeName,SUM(trnpymAmt) as 'Amount', count(*) as 'Qty', pymtypeExpenses from @tblTrnPym  where {13} and trnknkoffid is null  group by pymtypeName,pymtypeExpenses

----VTrnPymMachine----
--Tbl 16
select pymtypeName, trnpymIssuerName, SUM(trnpymAmt) as 'Amount', count(*) as 'Qty' from @tblTrnPym  where {4} and trnpymIssuerName<>'' and trnknkoffid is null  group by pymtypeName, trnpymIssuerName

----DepositVTrnPymMachine----
--Tbl 17
select pymtypeName, trnpymIssuerName, SUM(trnpymAmt) as 'Amount', count(*) as 'Qty' from @tblTrnPym  where {12} and trnpymIssuerName<>'' and trnknkoffid is null  group by pymtypeName, trnpymIssuerName

----TopUpVTrnPymOther----
--Tbl 18
select pymtypeName,(trnpymAmt),trnpymNo,trnpymIssuerName,trnpymInvNo,trnhdrRcpStr from @tblTrnPym where {21} and (trnpymType<>1) and trnknkoffid is null order by pymtypeName,trnhdrid

----TopUpVTrnPymGroup----
--Tbl 19
select pymtypeName,SUM(trnpymAmt) as 'Amount',count(*) as 'Qty',pymtypeExpenses from @tblTrnPym  where {21} and trnknkoffid is null  group by pymtypeName,pymtypeExpenses

----TopUpVTrnPymTotalCash----
--Tbl 20
select isnull(SUM(trnpymAmt),0) as 'TotalAmount' from @tblTrnPym where {21}  and (trnpymType=1) and trnknkoffid is null

----TopUpVTrnPymMachine----
--Tbl 21
select pymtypeName, trnpymIssuerName, SUM(trnpymAmt) as 'Amount', count(*) as 'Qty' from @tblTrnPym  where {21} and trnpymIssuerName<>'' and trnknkoffid is null  group by pymtypeName, trnpymIssuerName

----TopUpTransaction----
--Tbl 22
select case when trnhdrVoidDate is null then '' else 'void' end as 'void', trnhdrRcpStr as RcpNum
,OrderNoDisp,Creator,trnhdrCreateDate,trnhdrRoundAmt,trnhdrVoidUserName 
, trnpymType, trnpymType as pymType, trnpymAmt, trnhdrType from @tblTrnPym where {21} order by trnhdrid

----CouponVTrnPymOther----
--Tbl 23
select pymtypeName,(trnpymAmt),trnpymNo,trnpymIssuerName,trnpymInvNo,trnhdrRcpStr from @tblTrnPym where {22} and (trnpymType<>1) and trnknkoffid is null order by pymtypeName, trnhdrid

----CouponVTrnPymGroup----
--Tbl 24
select pymtypeName,SUM(trnpymAmt) as 'Amount',count(*) as 'Qty',pymtypeExpenses from @tblTrnPym  where {22} and trnknkoffid is null  group by pymtypeName,pymtypeExpenses

----CouponVTrnPymTotalCash----
--Tbl 25
select isnull(SUM(trnpymAmt),0) as 'TotalAmount' from @tblTrnPym where {22}  and (trnpymType=1) and trnknkoffid is null

----CouponVTrnPymMachine----
--Tbl 26
select pymtypeName, trnpymIssuerName, SUM(trnpymAmt) as 'Amount', count(*) as 'Qty' from @tblTrnPym  where {22} and trnpymIssuerName<>'' and trnknkoffid is null  group by pymtypeName, trnpymIssuerName

----CouponTransaction----
--Tbl 27
select case when trnhdrVoidDate is null then '' else 'void' end as 'void', trnhdrRcpStr as RcpNum
,OrderNoDisp,Creator,trnhdrCreateDate,trnhdrRoundAmt,trnhdrVoidUserName 
, trnpymType, trnpymType as pymType, trnpymAmt, trnhdrType from @tblTrnPym where {22} order by trnhdrid
";

        // @tblTrnDtl holds the VTrnDtl lines matching {19}, ordered by header and line id, and
        // most sets read only that copy. Tbl 2 reads VTrnDtl directly, so {19} does not limit it.
        // There, lines with stoitmid 0 take their hierarchy name or 'Non', and all others,
        // including a NULL stoitmid, take CatName. @ItemQty is an integer, so a fractional
        // quantity total is truncated before Tbl 8 divides; 7.5 items become 7. Tbl 14 groups
        // every line matching {4}, voided or not, by GST percent and rounds the sums to 2 places.
        szSQL_SalesItemTrans_7 = @"

 declare @trhhdridStart int;
 declare @trhhdridEnd int;
 declare @BatchNo int;
 declare @BatchFrom int;
 declare @bEOD bit;
 declare @MachineName nvarchar(200);
 declare @CashierMachineName nvarchar(200);

 declare @dtTo datetime;
 declare @dtFrom datetime;

 declare @Pax integer;
 declare @ItemQty integer;
 declare @TakeAwayQty integer;
 declare @dtTotalTrn integer;

 declare @chrtrnRowid integer;
 declare @chrtrnMachineName nvarchar(200);
 declare @chrtrnBatch integer;

 declare @DiscountID int;
 declare @ChargesID int;
 declare @RptSel bigint

 set @DiscountID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='DISCOUNT'),-1);
 set @ChargesID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='EXTRA CHARGES'),-1);

 set @BatchNo={0};
 set @BatchFrom={10};
 set @MachineName=N'{1}';
 set @CashierMachineName=N'{7}';
 set @dtFrom=({2});
 set @dtTo=ISNULL(({3}), GETDATE());
 set @bEOD={11};
 set @RptSel={20};




if(@bEOD=0) begin;

    set @trhhdridStart=(select chrtrnLasttrnhdrid from VChrTrn where  MachineName=@CashierMachineName and chrtrnType=1 and chrtrnBatch=@BatchFrom);
    if (@BatchFrom=1) begin 
        if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
    end else begin
        if @trhhdridStart is null begin set @trhhdridStart=0 end ;
    end

    select @trhhdridEnd=(select chrtrnLasttrnhdrid from VChrTrn where   MachineName=@CashierMachineName and (chrtrnType=2 or chrtrnType=7) and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;

end else begin;
  --  set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch<@BatchNo and chrtrnType=6 order by chrtrndbid desc);

    if @BatchFrom=0 begin set @trhhdridStart=0;
    end else begin;
        set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch=@BatchFrom-1 and chrtrnType=6 );
        if (@BatchFrom-1=1) begin 
            if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
         end else begin
            if @trhhdridStart is null begin set @trhhdridStart=0 end ;
         end
    end;


    IF @BatchNo=0 BEGIN set @BatchNo=(SELECT MAX(chrtrnBatch) FROM TChrTrn) END;
    select @trhhdridEnd=(select top 1 chrtrnLasttrnhdrid from VChrTrn where   chrtrnType=6 and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;
END;

DECLARE @tblTrnDtl TABLE (
		trnhdrid [int], bchid [int], trndtlid [int], trnhdrType [int], trndtlLineType [int], mnitmid [int], stoitmid [int], catitmid [int], trndtlGSTPercent [int], 
		trnhdrCreateDate [datetime], trnhdrVoidDate [datetime], 
		trnhdrRcpPrfx [nvarchar](4000), trnhdrRcpStr [nvarchar](4000), KtnName [nvarchar](4000), Desp1 [nvarchar](4000), Desp2 [nvarchar](4000), Desp3 [nvarchar](4000), OrderByUser [nvarchar](4000), BillUserName [nvarchar](4000), MachineName [nvarchar](4000), trndtlGSTCode [nvarchar](40), 
		trndtlQty [float], trndtlPropMinusPercent [float], 
		trndtlCost [money], trndtlPrice [money], trndtlLineAmt [money], trndtlRcpLineAmt [money], trndtlPropAddAmt [money], trndtlPropMinusAmt [money], trndtlCommission [money], trndtlGSTAmt [money])
INSERT INTO @tblTrnDtl (
		trnhdrid, bchid, trndtlid, trnhdrType, trndtlLineType, mnitmid, stoitmid, catitmid, trndtlGSTPercent, 
		trnhdrCreateDate, trnhdrVoidDate, 
		trnhdrRcpPrfx, trnhdrRcpStr, KtnName, Desp1, Desp2, Desp3, OrderByUser, BillUserName, MachineName, trndtlGSTCode, 
		trndtlQty, trndtlPropMinusPercent, 
		trndtlCost, trndtlPrice, trndtlLineAmt, trndtlRcpLineAmt, trndtlPropAddAmt, trndtlPropMinusAmt, trndtlCommission, trndtlGSTAmt)
SELECT  trnhdrid, bchid, trndtlid, trnhdrType, trndtlLineType, mnitmid, stoitmid, catitmid, trndtlGSTPercent, 
		trnhdrCreateDate, trnhdrVoidDate, 
		trnhdrRcpPrfx, trnhdrRcpStr, KtnName, Desp1, Desp2, Desp3, OrderByUser, BillUserName, MachineName, trndtlGSTCode, 
		trndtlQty, trndtlPropMinusPercent, 
		trndtlCost, trndtlPrice, trndtlLineAmt, trndtlRcpLineAmt, trndtlPropAddAmt, trndtlPropMinusAmt, trndtlCommission, trndtlGSTAmt
FROM	VTrnDtl
WHERE   {19} 
ORDER BY trnhdrid, trndtlid


------VTrnDtlGroupSubItem--------
--Tbl 0
select Desp1 as Item, Desp3  as [Description], sum(trndtlQty) as Qty, SUM(trndtlCost) as Cost, sum(trndtlPrice*trndtlQty) as Amount from @tblTrnDtl  where  {4}  and trnhdrVoidDate is null  group by Desp1,Desp3,trndtlPrice  order by Desp1

------VTrnDtlGroupItem--------
--Tbl 1 
select Desp1 as Item, sum(trndtlQty) as Qty, SUM(trndtlCost) as Cost, sum(trndtlRcpLineAmt) as Amount from @tblTrnDtl  where    {4}   and trnhdrVoidDate is null  group by Desp1  order by Desp1

------SalesDesp1byCat--------
-- Tbl 2

SELECT	sum(trndtlRcpLineAmt) as Amount, SUM(trndtlQty) as Qty, catitmid, Desp1 as trndtlDesp1, mncatHierachyName
FROM (
	SELECT	Desp1, trndtlRcpLineAmt, trndtlQty, catitmid, CASE WHEN (VTrnDtl.stoitmid=0) THEN ISNULL(mncatHierachyName,'Non') ELSE CatName END as mncatHierachyName
	FROM    VTrnDtl LEFT OUTER JOIN VCatHierachy ON VTrnDtl.catitmid = VCatHierachy.mncatid
    WHERE   trnhdrVoidDate is null and {4}
) x
group by catitmid, mncatHierachyName, Desp1
order by catitmid, mncatHierachyName, Desp1

--SELECT	sum(trndtlRcpLineAmt) as Amount, SUM(trndtlQty) as Qty, catitmid, Desp1 as trndtlDesp1, ISNULL(mncatHierachyName,'Non') as mncatHierachyName
--FROM    @tblTrnDtl as VTrnDtl LEFT OUTER JOIN VCatHierachy ON VTrnDtl.catitmid = VCatHierachy.mncatid
--where   trnhdrVoidDate is null and VTrnDtl.stoitmid=0 and {4}
--group by catitmid, mncatHierachyName, Desp1
--order by catitmid, mncatHierachyName, Desp1

------CommissionByCapturnDetail--------
-- Tbl 3
SELECT	VTrnDtl.OrderByUser, Desp1 as trndtlDesp1, SUM(VTrnDtl.trndtlCommission) AS Commission, SUM(VTrnDtl.trndtlQty) AS Qty
FROM	@tblTrnDtl as VTrnDtl 
where	trnhdrVoidDate is null and VTrnDtl.trndtlCommission>0 and {4}
GROUP BY VTrnDtl.OrderByUser, Desp1 
order by VTrnDtl.OrderByUser

------CommissionByCapturnSum--------
-- Tbl 4
SELECT	VTrnDtl.OrderByUser, SUM(VTrnDtl.trndtlCommission) AS Commission, SUM(VTrnDtl.trndtlQty) AS Qty
FROM	@tblTrnDtl as VTrnDtl 
where	trnhdrVoidDate is null and VTrnDtl.trndtlCommission>0 and {4}
GROUP BY VTrnDtl.OrderByUser 
Order by OrderByUser

------SalesByBillUserNameDetail--------
-- Tbl 5
SELECT	BillUserName, sum(trndtlRcpLineAmt) as Amount, SUM(trndtlQty) as Qty, catitmid, Desp1 as trndtlDesp1, ISNULL(mncatHierachyName,'Non') as mncatHierachyName
FROM    @tblTrnDtl as VTrnDtl LEFT OUTER JOIN  VCatHierachy ON VTrnDtl.catitmid = VCatHierachy.mncatid
where   trnhdrVoidDate is  null  and VTrnDtl.stoitmid=0  and {4}
group by BillUserName, catitmid, mncatHierachyName, Desp1
order by BillUserName, catitmid, mncatHierachyName, Desp1

------TotalSalesByItemGroupByKitchen--------
-- Tbl 6
select  isnull(KtnName,'') as KtnName,IsNull(SUM(trndtlQty),0) as 'Qty', IsNull(SUM(trndtlRcpLineAmt),0) as 'Amount' from @tblTrnDtl where trnhdrVoidDate is  null {15} and  {4} group by KtnName

------TotalProperty--------
-- Tbl 7
select  Count(*) as 'Qty', IsNull(SUM(trndtlPropAddAmt),0) as 'Amount' from @tblTrnDtl where trnhdrVoidDate is  null and   {4} and trndtlPropAddAmt<>0

------StatisticItem--------
-- Tbl 8
set @ItemQty=(select SUM(trndtlQty) from @tblTrnDtl where trnhdrVoidDate is  null and   {4}   )
if(@ItemQty>0) begin
	select @ItemQty as 'TotalItemQty', SUM(trndtlRcpLineAmt)/@ItemQty as 'AvgSpent' from @tblTrnDtl  where  trnhdrVoidDate is  null and   {4}  
end else begin
	select 0 as 'TotalItemQty', 0	as 'AvgSpent'
end

------DiscountByPercent--------
-- Tbl 9
select  [trndtlPropMinusPercent] as 'FixPercent',count(*) as 'Qty',-SUM((([trndtlPrice]+[trndtlPropAddAmt])*[trndtlQty])-[trndtlRcpLineAmt]) as 'DiffAmount' from @tblTrnDtl where [trndtlPropMinusPercent] <> 0  and trnhdrVoidDate is  null and  {4} group by [trndtlPropMinusPercent] order by [trndtlPropMinusPercent] desc

------DiscountByFixAmount----------
-- Tbl 10
select  [trndtlPropMinusAmt] as 'FixAmount',count(*) as 'Qty',-SUM((([trndtlPrice]+[trndtlPropAddAmt])*[trndtlQty])-[trndtlRcpLineAmt]) as 'DiffAmount' from @tblTrnDtl where [trndtlPropMinusAmt] <> 0  and trnhdrVoidDate is  null and  {4}  group by [trndtlPropMinusAmt] order by [trndtlPropMinusAmt] desc

----DiscountByItem----
--Tbl 11
select  trndtlLineType, IsNull(SUM(trndtlQty),0) as 'Qty', IsNull(SUM(trndtlRcpLineAmt),0) as 'Amount' from @tblTrnDtl where trnhdrVoidDate is  null AND trndtlLineType IN (9,12) and  {4} group by trndtlLineType

----DiscountTransactions----
-- Tbl 12
SELECT trnhdrCreateDate, trnhdrRcpStr as RcpNum, trndtlRcpLineAmt, case when trnhdrVoidDate is null then '' else 'void' end as 'void' FROM @tblTrnDtl WHERE {4} AND stoitmid=@DiscountID
UNION
SELECT trnhdrCreateDate, trnhdrRcpStr as RcpNum, -((([trndtlPrice]+[trndtlPropAddAmt])*[trndtlQty])-[trndtlRcpLineAmt]) as 'trndtlRcpLineAmt', case when trnhdrVoidDate is null then '' else 'void' end as 'void' FROM @tblTrnDtl WHERE ([trndtlPropMinusPercent] <> 0 OR [trndtlPropMinusAmt] <> 0) AND {4} 

----ExtraChargesTransactions----
-- Tbl 13
SELECT trnhdrCreateDate, trnhdrRcpStr as RcpNum, trndtlRcpLineAmt, case when trnhdrVoidDate is null then '' else 'void' end as 'void' FROM @tblTrnDtl WHERE {4} AND stoitmid=@ChargesID

----TaxByPercent----
-- Tbl 14
select isnull(count(*),0) as 'TotalCount' ,isnull(ROUND(SUM(trndtlLineAmt),2),0) as 'TotalAmount' ,isnull(ROUND(SUM(trndtlGSTAmt),2),0) as 'GovFee', trndtlGSTPercent from @tblTrnDtl WHERE {4} GROUP BY trndtlGSTPercent

     ";

        // @tblTrnHdr copies the VTrnHdr rows matching {19}, and every set here filters that copy.
        // Take-away means OrderNoDisp starts with 'TA' or '-'. A NULL OrderNoDisp counts as
        // dine-in in Tbl 1 and 2, where the CASE falls to else. It appears in neither Tbl 9 nor
        // Tbl 10, since NOT of an unknown LIKE stays unknown, but Tbl 11 still counts it. The
        // total sets round each header to 2 places before summing, but round the fee sums
        // afterwards. Tbl 6 counts only headers whose rounded amount differs from the total; 10.02
        // rounded to 10.00 adds -0.02.
        szSQL_SalesItemTrans_8 = @"

 declare @trhhdridStart int;
 declare @trhhdridEnd int;
 declare @BatchNo int;
 declare @BatchFrom int;
 declare @bEOD bit;
 declare @MachineName nvarchar(200);
 declare @CashierMachineName nvarchar(200);

 declare @dtTo datetime;
 declare @dtFrom datetime;

 declare @Pax integer;
 declare @ItemQty integer;
 declare @TakeAwayQty integer;
 declare @dtTotalTrn integer;

 declare @chrtrnRowid integer;
 declare @chrtrnMachineName nvarchar(200);
 declare @chrtrnBatch integer;

 declare @DiscountID int;
 declare @ChargesID int;
 declare @RptSel bigint

 set @DiscountID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='DISCOUNT'),-1);
 set @ChargesID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='EXTRA CHARGES'),-1);

 set @BatchNo={0};
 set @BatchFrom={10};
 set @MachineName=N'{1}';
 set @CashierMachineName=N'{7}';
 set @dtFrom=({2});
 set @dtTo=ISNULL(({3}), GETDATE());
 set @bEOD={11};
 set @RptSel={20};




if(@bEOD=0) begin;

    set @trhhdridStart=(select chrtrnLasttrnhdrid from VChrTrn where  MachineName=@CashierMachineName and chrtrnType=1 and chrtrnBatch=@BatchFrom);
    if (@BatchFrom=1) begin 
        if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
    end else begin
        if @trhhdridStart is null begin set @trhhdridStart=0 end ;
    end

    select @trhhdridEnd=(select chrtrnLasttrnhdrid from VChrTrn where   MachineName=@CashierMachineName and (chrtrnType=2 or chrtrnType=7) and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;

end else begin;
  --  set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch<@BatchNo and chrtrnType=6 order by chrtrndbid desc);

    if @BatchFrom=0 begin set @trhhdridStart=0;
    end else begin;
        set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch=@BatchFrom-1 and chrtrnType=6 );
        if (@BatchFrom-1=1) begin 
            if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
         end else begin
            if @trhhdridStart is null begin set @trhhdridStart=0 end ;
         end
    end;


    IF @BatchNo=0 BEGIN set @BatchNo=(SELECT MAX(chrtrnBatch) FROM TChrTrn) END;
    select @trhhdridEnd=(select top 1 chrtrnLasttrnhdrid from VChrTrn where   chrtrnType=6 and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;
END;


DECLARE @tblTrnHdr TABLE (
		trnhdrid [int], bchid [int], trnhdrType [int], trnhdrPax [int],
		trnhdrCreateDate [datetime], trnhdrVoidDate [datetime], 
		trnhdrVoidUserName [nvarchar](4000), trnhdrRcpPrfx [nvarchar](4000), trnhdrRcpStr [nvarchar](4000), OrderNoDisp [nvarchar](4000), Creator [nvarchar](4000), BillUserName [nvarchar](4000), MachineName [nvarchar](4000), 
		trnhdrTaxPercent [float], trnhdrServicePercent [float], 
		trnhdrMinusAmtBeforeTax [money], trnhdrMinusAmtAfterTax [money], trnhdrGrossAmt [money], trnhdrTaxFee [money], trnhdrServiceFee [money], trnhdrTotalAmt [money], trnhdrRounding [money], trnhdrRoundAmt [money])
INSERT INTO @tblTrnHdr (
		trnhdrid, bchid, trnhdrType, trnhdrPax, 
		trnhdrCreateDate, trnhdrVoidDate, 
		trnhdrVoidUserName, trnhdrRcpPrfx, trnhdrRcpStr, OrderNoDisp, Creator, BillUserName, MachineName,
		trnhdrTaxPercent, trnhdrServicePercent, 
		trnhdrMinusAmtBeforeTax, trnhdrMinusAmtAfterTax, trnhdrGrossAmt, trnhdrTaxFee, trnhdrServiceFee, trnhdrTotalAmt, trnhdrRounding, trnhdrRoundAmt)
SELECT  trnhdrid, bchid, trnhdrType, trnhdrPax, 
		trnhdrCreateDate, trnhdrVoidDate, 
		trnhdrVoidUserName, trnhdrRcpPrfx, trnhdrRcpStr, OrderNoDisp, Creator, BillUserName, MachineName,
		trnhdrTaxPercent, trnhdrServicePercent, 
		trnhdrMinusAmtBeforeTax, trnhdrMinusAmtAfterTax, trnhdrGrossAmt, trnhdrTaxFee, trnhdrServiceFee, trnhdrTotalAmt, trnhdrRounding, trnhdrRoundAmt
FROM	VTrnHdr 
WHERE   {19} 
ORDER BY trnhdrid

------TrnHdrSumAmount--------
--Tbl 0
select IsNull(SUM(ROUND(trnhdrTotalAmt,2)),0) as 'TotaltrnhdrTotalAmt',IsNull(ROUND(SUM(trnhdrServiceFee),2),0) as 'TotaltrnhdrServiceFee'
,IsNull(ROUND(SUM(trnhdrTaxFee),2),0) as 'TotaltrnhdrTaxFee',IsNull(SUM(ROUND(trnhdrGrossAmt,2)),0) as 'TotaltrnhdrGrossAmt'
,IsNull(SUM(ROUND(trnhdrRoundAmt,2)),0) as 'TotaltrnhdrRoundAmt',Count(*) as 'Qty'
, IsNull(SUM(ROUND(trnhdrMinusAmtBeforeTax,2)),0) as 'MinusAmtBeforeTax'
, IsNull(SUM(ROUND(trnhdrMinusAmtAfterTax,2)),0) as 'MinusAmtAfterTax'
from @tblTrnHdr where   {4}


------OnHour--------
-- Tbl 1
SELECT 
       DATEPART(hour,trnhdrCreateDate) AS OnHour,
       COUNT(*) AS Totals,
       SUM(trnhdrPax) AS Pax,
       SUM(trnhdrTotalAmt) as TotalAmt,
       CASE WHEN SUM(trnhdrPax)>0 then SUM(trnhdrTotalAmt)/SUM(trnhdrPax) else 0 end as AvgSpent,
       CASE WHEN COUNT(*)>0 then SUM(trnhdrTotalAmt)/COUNT(*) else 0 end as AvgTransAmt,
       SUM(CASE WHEN SUBSTRING(OrderNoDisp,1,2)=N'TA' or SUBSTRING(OrderNoDisp,1,1)=N'-' then 1 else 0 end) AS TakeAwayQty,
       SUM(CASE WHEN SUBSTRING(OrderNoDisp,1,2)=N'TA' or SUBSTRING(OrderNoDisp,1,1)=N'-' then 0 else 1 end) AS DineInQty

FROM @tblTrnHdr  where   trnhdrVoidDate is  null and   {4}
GROUP BY DATEPART(hour,trnhdrCreateDate)
order by DATEPART(hour,trnhdrCreateDate)


------TransCreateBy--------
-- Tbl 2
SELECT 
		Creator,
       COUNT(*) AS Totals,
       SUM(trnhdrPax) AS Pax,
       SUM(trnhdrTotalAmt) as TotalAmt,
       SUM(trnhdrRoundAmt) as TotalRoundAmt,
       CASE WHEN SUM(trnhdrPax)>0 then SUM(trnhdrTotalAmt)/SUM(trnhdrPax) else 0 end as AvgSpent,
       CASE WHEN COUNT(*)>0 then SUM(trnhdrTotalAmt)/COUNT(*) else 0 end as AvgTransAmt,
       SUM(CASE WHEN SUBSTRING(OrderNoDisp,1,2)=N'TA' or SUBSTRING(OrderNoDisp,1,1)=N'-' then 1 else 0 end) AS TakeAwayQty,
       SUM(CASE WHEN SUBSTRING(OrderNoDisp,1,2)=N'TA' or SUBSTRING(OrderNoDisp,1,1)=N'-' then 0 else 1 end) AS DineInQty

FROM @tblTrnHdr  where   trnhdrVoidDate is  null and {4}
GROUP BY Creator
order by Creator;

------BillUserName--------
-- Tbl 3
SELECT     BillUserName, SUM(trnhdrRoundAmt) AS trnhdrRoundAmt, COUNT(*) AS Qty
FROM         @tblTrnHdr 
where BillUserName<>N'' and {4}
GROUP BY BillUserName Order by BillUserName

------SalesByBillUserName--------
-- Tbl 4
SELECT COUNT(*) as Qty,	SUM(trnhdrRoundAmt) as 'Amount',BillUserName  FROM @tblTrnHdr  where BillUserName<>N'' and  {4} group by BillUserName order by BillUserName

------TotalSalesByTranaction--------
-- Tbl 5
select  Count(*) as 'Qty', IsNull(SUM(trnhdrRoundAmt),0) as 'Amount' from @tblTrnHdr where trnhdrVoidDate is  null and   {4}

------RoundAmount--------
-- Tbl 6
select Count(*) as Qty, ISNull(SUM(trnhdrRoundAmt-trnhdrTotalAmt),0) as 'Amount' from @tblTrnHdr where trnhdrRoundAmt-trnhdrTotalAmt<>0 and  trnhdrVoidDate is  null and   {4}


------StatisticPax--------
-- Tbl 7
set @Pax=(select SUM(trnhdrPax)  from @tblTrnHdr  where    trnhdrVoidDate is  null and   {4}   )
if(@Pax>1) begin
	select @Pax as PAX,SUM(trnhdrRoundAmt)/@Pax as 'AvgSpent' from @tblTrnHdr  where    trnhdrVoidDate is  null and   {4} 
end else begin
	select 0 as PAX,0	as 'AvgSpent'
end

------StatisticTrans--------
-- Tbl 8
set @dtTotalTrn=(select Count(*)  from @tblTrnHdr  where    trnhdrVoidDate is  null and  {4}    )
if(@dtTotalTrn>0) begin
	select @dtTotalTrn as 'TotalTransaction', SUM(trnhdrRoundAmt)/@dtTotalTrn as 'AvgTransactionSpent' from @tblTrnHdr  where    trnhdrVoidDate is  null and   {4}    and trnhdrVoidDate is null 
end else begin
	select 0 as 'TotalTransaction',0	as 'AvgTransactionSpent'
end

------StatisticTakeAway--------
-- Tbl 9
select Count(*) as 'TakeAwayQty',IsNull(SUM(trnhdrRoundAmt),0)  as 'TakeAwayAmt' from @tblTrnHdr  where    trnhdrVoidDate is  null and   {4}    and (OrderNoDisp LIKE '-%' or OrderNoDisp LIKE 'TA%') 

------StatisticDineIn--------
-- Tbl 10
select Count(*) as 'DineInQty',IsNull(SUM(trnhdrRoundAmt),0)  as 'DineInAmt' from @tblTrnHdr  where    trnhdrVoidDate is  null and   {4}    and Not(OrderNoDisp LIKE '-%' or OrderNoDisp LIKE 'TA%') 

------StatisticAllQty--------
-- Tbl 11
select Count(*) as 'AllQty',IsNull(SUM(trnhdrRoundAmt),0)  as 'AllAmt' from @tblTrnHdr  where    trnhdrVoidDate is  null and  {4} 

------SvcFee----------
-- Tbl 12
select isnull(count(*),0) as 'TotalCount' ,isnull(SUM(trnhdrGrossAmt),0) as 'TotalAmount' ,isnull(SUM(trnhdrServiceFee),0) as 'ServiceFee' , trnhdrServicePercent from @tblTrnHdr where  {4}   and (trnhdrServiceFee<>0) GROUP BY trnhdrServicePercent

------GovFee----------
-- Tbl 13
select isnull(count(*),0) as 'TotalCount' ,isnull(SUM(trnhdrGrossAmt),0) as 'TotalAmount' ,isnull(SUM(trnhdrTaxFee),0) as 'GovFee',trnhdrTaxPercent from @tblTrnHdr where  {4}   and (trnhdrTaxFee<>0) GROUP BY trnhdrTaxPercent

----DepositTrnHdrSumAmount----
--Tbl 14
select IsNull(SUM(ROUND(trnhdrTotalAmt,2)),0) as 'TotaltrnhdrTotalAmt',IsNull(ROUND(SUM(trnhdrServiceFee),2),0) as 'TotaltrnhdrServiceFee'
,IsNull(ROUND(SUM(trnhdrTaxFee),2),0) as 'TotaltrnhdrTaxFee',IsNull(SUM(ROUND(trnhdrGrossAmt,2)),0) as 'TotaltrnhdrGrossAmt'
,IsNull(SUM(ROUND(trnhdrRoundAmt,2)),0) as 'TotaltrnhdrRoundAmt',Count(*) as 'Qty'
, IsNull(SUM(ROUND(trnhdrMinusAmtBeforeTax,2)),0) as 'MinusAmtBeforeTax'
, IsNull(SUM(ROUND(trnhdrMinusAmtAfterTax,2)),0) as 'MinusAmtAfterTax'
from @tblTrnHdr where  {12}

----InvoiceTrnHdrSumAmount----
--Tbl 15
select IsNull(SUM(ROUND(trnhdrTotalAmt,2)),0) as 'TotaltrnhdrTotalAmt',IsNull(ROUND(SUM(trnhdrServiceFee),2),0) as 'TotaltrnhdrServiceFee'
,IsNull(ROUND(SUM(trnhdrTaxFee),2),0) as 'TotaltrnhdrTaxFee',IsNull(SUM(ROUND(trnhdrGrossAmt,2)),0) as 'TotaltrnhdrGrossAmt'
,IsNull(SUM(ROUND(trnhdrRoundAmt,2)),0) as 'TotaltrnhdrRoundAmt',Count(*) as 'Qty'
, IsNull(SUM(ROUND(trnhdrMinusAmtBeforeTax,2)),0) as 'MinusAmtBeforeTax'
, IsNull(SUM(ROUND(trnhdrMinusAmtAfterTax,2)),0) as 'MinusAmtAfterTax'
from @tblTrnHdr where  {16}

----TopUpTrnHdrSumAmount----
--Tbl 16
select IsNull(SUM(ROUND(trnhdrTotalAmt,2)),0) as 'TotaltrnhdrTotalAmt',IsNull(ROUND(SUM(trnhdrServiceFee),2),0) as 'TotaltrnhdrServiceFee'
,IsNull(ROUND(SUM(trnhdrTaxFee),2),0) as 'TotaltrnhdrTaxFee',IsNull(SUM(ROUND(trnhdrGrossAmt,2)),0) as 'TotaltrnhdrGrossAmt'
,IsNull(SUM(ROUND(trnhdrRoundAmt,2)),0) as 'TotaltrnhdrRoundAmt',Count(*) as 'Qty'
, IsNull(SUM(ROUND(trnhdrMinusAmtBeforeTax,2)),0) as 'MinusAmtBeforeTax'
, IsNull(SUM(ROUND(trnhdrMinusAmtAfterTax,2)),0) as 'MinusAmtAfterTax'
from @tblTrnHdr where  {21}

------Tranaction--------
--Tbl 17
select case when trnhdrVoidDate is null then '' else 'void' end as 'void', trnhdrRcpStr as RcpNum
,OrderNoDisp,Creator,trnhdrCreateDate,trnhdrRoundAmt,trnhdrVoidUserName,trnhdrType 
from @tblTrnHdr where {4} order by trnhdrid

----CouponTrnHdrSumAmount----
--Tbl 18
select IsNull(SUM(ROUND(trnhdrTotalAmt,2)),0) as 'TotaltrnhdrTotalAmt',IsNull(ROUND(SUM(trnhdrServiceFee),2),0) as 'TotaltrnhdrServiceFee'
,IsNull(ROUND(SUM(trnhdrTaxFee),2),0) as 'TotaltrnhdrTaxFee',IsNull(SUM(ROUND(trnhdrGrossAmt,2)),0) as 'TotaltrnhdrGrossAmt'
,IsNull(SUM(ROUND(trnhdrRoundAmt,2)),0) as 'TotaltrnhdrRoundAmt',Count(*) as 'Qty'
, IsNull(SUM(ROUND(trnhdrMinusAmtBeforeTax,2)),0) as 'MinusAmtBeforeTax'
, IsNull(SUM(ROUND(trnhdrMinusAmtAfterTax,2)),0) as 'MinusAmtAfterTax'
from @tblTrnHdr where  {22}
     ";

        // Each heavy set here runs only when its bit in @RptSel ({20}) is set. Otherwise SELECT
        // TOP 0 1 returns an empty set, so the following sets keep their positions; Tbl 1 is
        // always empty. The stock query's WHERE on StoTransType drops headers that have no
        // movements despite the left joins. Types 1 and 2 give stoType 0, and types 9 and 10 give
        // stoType 1. QTY is the negated sum, so movements of -3 and -2 report 5. The ORDER BY on
        // each INSERT does not fix row order; the final SELECT does.
        szSQL_SalesItemTrans_9 = @"

 declare @trhhdridStart int;
 declare @trhhdridEnd int;
 declare @BatchNo int;
 declare @BatchFrom int;
 declare @bEOD bit;
 declare @MachineName nvarchar(200);
 declare @CashierMachineName nvarchar(200);

 declare @dtTo datetime;
 declare @dtFrom datetime;

 declare @Pax integer;
 declare @ItemQty integer;
 declare @TakeAwayQty integer;
 declare @dtTotalTrn integer;

 declare @chrtrnRowid integer;
 declare @chrtrnMachineName nvarchar(200);
 declare @chrtrnBatch integer;

 declare @DiscountID int;
 declare @ChargesID int;
 declare @RptSel bigint

 set @DiscountID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='DISCOUNT'),-1);
 set @ChargesID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='EXTRA CHARGES'),-1);

 set @BatchNo={0};
 set @BatchFrom={10};
 set @MachineName=N'{1}';
 set @CashierMachineName=N'{7}';
 set @dtFrom=({2});
 set @dtTo=ISNULL(({3}), GETDATE());
 set @bEOD={11};
 set @RptSel={20};




if(@bEOD=0) begin;

    set @trhhdridStart=(select chrtrnLasttrnhdrid from VChrTrn where  MachineName=@CashierMachineName and chrtrnType=1 and chrtrnBatch=@BatchFrom);
    if (@BatchFrom=1) begin 
        if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
    end else begin
        if @trhhdridStart is null begin set @trhhdridStart=0 end ;
    end

    select @trhhdridEnd=(select chrtrnLasttrnhdrid from VChrTrn where   MachineName=@CashierMachineName and (chrtrnType=2 or chrtrnType=7) and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;

end else begin;
  --  set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch<@BatchNo and chrtrnType=6 order by chrtrndbid desc);

    if @BatchFrom=0 begin set @trhhdridStart=0;
    end else begin;
        set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch=@BatchFrom-1 and chrtrnType=6 );
        if (@BatchFrom-1=1) begin 
            if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
         end else begin
            if @trhhdridStart is null begin set @trhhdridStart=0 end ;
         end
    end;


    IF @BatchNo=0 BEGIN set @BatchNo=(SELECT MAX(chrtrnBatch) FROM TChrTrn) END;
    select @trhhdridEnd=(select top 1 chrtrnLasttrnhdrid from VChrTrn where   chrtrnType=6 and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;
END;

------SaleByCat--------
--Tbl 0
IF ((@RptSel & 0x40000)=0) BEGIN
    SELECT TOP 0 1
END ELSE BEGIN   
    DECLARE @OutCat TABLE ( ItemCount int, ItemAmount money, catid  int, catName nvarchar(500), catType int, ktnid int, ktnName nvarchar(4000))

    INSERT INTO @OutCat (ItemCount, ItemAmount,catid,catName,catType, ktnid,ktnName)
    (select sum(trndtlQty), sum(trndtlRcpLineAmt),catitmid,CatName,0,VTrnDtl.ktnid,VTrnDtl.ktnName from VTrnDtl LEFT OUTER JOIN
                          TMnCat ON VTrnDtl.catitmid = TMnCat.mncatid where isnull(VTrnDtl.mnitmid,0)>0  
                          and   trnhdrVoidDate is  null and  {4} and trnhdrVoidDate is null 
    group by catitmid,CatName,catitmid,mncatIndex,VTrnDtl.ktnName,VTrnDtl.ktnid)
    ORDER BY catitmid,mncatIndex

    INSERT INTO @OutCat (ItemCount, ItemAmount,catid,catName,catType, ktnid,ktnName)
    (select sum(trndtlQty), sum(trndtlRcpLineAmt),catitmid,CatName,1,VTrnDtl.ktnid,VTrnDtl.ktnName from VTrnDtl LEFT OUTER JOIN
                          TStoItmCat ON VTrnDtl.catitmid = TStoItmCat.stoitmCatid where isnull(VTrnDtl.stoitmid,0)>0  
                          and   trnhdrVoidDate is  null {15} and  {4} and trnhdrVoidDate is null 
    group by catitmid,CatName,catitmid,stoitmCatIndex,VTrnDtl.ktnName,VTrnDtl.ktnid)
    ORDER BY catitmid,stoitmCatIndex


    INSERT INTO @OutCat (ItemCount, ItemAmount,catid,catName,catType, ktnid,ktnName)
    (select SUM(trndtlQty),SUM(trndtlRcpLineAmt),0,'',2,ktnid,ktnName from VTrnDtl  where isnull(VTrnDtl.mnitmid,0)=0  and isnull(VTrnDtl.stoitmid,0)=0 and   trnhdrVoidDate is  null 
     and  {4}  and trnhdrVoidDate is null 
    group by ktnid,ktnName)

    select * from @OutCat order by ktnName,catName
END

------SaleByStoCat-------- no use
--Tbl 1
--DECLARE @OutStoCat TABLE ( catName nvarchar(500),  QTY decimal, Cost money, ktnName nvarchar(4000),stoType int)

--INSERT INTO @OutStoCat (catName,QTY, Cost,ktnName,stoType)
--(SELECT     (TStoItmCat.stoitmCatName),  - SUM(TStoTrans.StoTransQty) AS QTY, SUM(TStoTrans.StoTransCost) AS Cost
--,TKitchen.ktnName,0
--FROM            TTrnHdr LEFT OUTER JOIN
--                        TDocName trnhdrmcname ON TTrnHdr.trnhdrMachineNameid = trnhdrmcname.docnameid LEFT OUTER JOIN
--                        TStoTrans ON TTrnHdr.trnhdrid = TStoTrans.trnhdrid LEFT OUTER JOIN
--                        TKitchen ON TStoTrans.ktnid = TKitchen.ktnid LEFT OUTER JOIN
--                        TStoItmAcc LEFT OUTER JOIN
--                        TStoItmCat ON TStoItmAcc.stoitmCatid = TStoItmCat.stoitmCatid ON TStoTrans.stoitmid = TStoItmAcc.stoitmid
--WHERE    (TStoTrans.StoTransType = 1 or TStoTrans.StoTransType = 2)  and {6}
--GROUP BY TStoItmCat.stoitmCatName, TKitchen.ktnName)

--INSERT INTO @OutStoCat (catName,QTY, Cost,ktnName,stoType)
--(SELECT     (TStoItmCat.stoitmCatName),  - SUM(TStoTrans.StoTransQty) AS QTY, SUM(TStoTrans.StoTransCost) AS Cost
--,TKitchen.ktnName,1
--FROM            TTrnHdr LEFT OUTER JOIN
--                        TDocName trnhdrmcname ON TTrnHdr.trnhdrMachineNameid = trnhdrmcname.docnameid LEFT OUTER JOIN
--                        TStoTrans ON TTrnHdr.trnhdrid = TStoTrans.trnhdrid LEFT OUTER JOIN
--                        TKitchen ON TStoTrans.ktnid = TKitchen.ktnid LEFT OUTER JOIN
--                        TStoItmAcc LEFT OUTER JOIN
--                        TStoItmCat ON TStoItmAcc.stoitmCatid = TStoItmCat.stoitmCatid ON TStoTrans.stoitmid = TStoItmAcc.stoitmid
--WHERE    (TStoTrans.StoTransType = 9 or TStoTrans.StoTransType = 10)  and {6}
--GROUP BY TStoItmCat.stoitmCatName, TKitchen.ktnName)

--select * from @OutStoCat  order by ktnName,catNa
SELECT TOP 0 1

------SaleByStoItem--------
-- Tbl 2
IF ((@RptSel & 0x800000)=0) BEGIN
    SELECT TOP 0 1
END ELSE BEGIN   
    DECLARE @OutStoItm TABLE ( catName nvarchar(500), stoitmName nvarchar(500), QTY decimal, Cost money, ktnName nvarchar(4000),stoType int)

    INSERT INTO @OutStoItm (catName,stoitmName,QTY, Cost,ktnName,stoType)
    (SELECT     (TStoItmCat.stoitmCatName), (TStoItmAcc.stoitmName), - SUM(TStoTrans.StoTransQty) AS QTY, SUM(TStoTrans.StoTransCost) AS Cost
    ,TKitchen.ktnName,0
    FROM            TTrnHdr LEFT OUTER JOIN
                          TDocName trnhdrmcname ON TTrnHdr.trnhdrMachineNameid = trnhdrmcname.docnameid LEFT OUTER JOIN
                          TStoTrans ON TTrnHdr.trnhdrid = TStoTrans.trnhdrid LEFT OUTER JOIN
                          TKitchen ON TStoTrans.ktnid = TKitchen.ktnid LEFT OUTER JOIN
                          TStoItmAcc LEFT OUTER JOIN
                          TStoItmCat ON TStoItmAcc.stoitmCatid = TStoItmCat.stoitmCatid ON TStoTrans.stoitmid = TStoItmAcc.stoitmid
    WHERE    (TStoTrans.StoTransType = 1 or TStoTrans.StoTransType = 2)  and {6}
    GROUP BY TStoItmCat.stoitmCatName,TStoItmCat.stoitmCatIndex, TStoItmAcc.stoitmName, TStoItmAcc.stoitmIndex,TKitchen.ktnName)
    ORDER BY TStoItmCat.stoitmCatIndex, TStoItmAcc.stoitmIndex

    INSERT INTO @OutStoItm (catName,stoitmName,QTY, Cost,ktnName,stoType)
    (SELECT     (TStoItmCat.stoitmCatName), (TStoItmAcc.stoitmName), - SUM(TStoTrans.StoTransQty) AS QTY, SUM(TStoTrans.StoTransCost) AS Cost
    ,TKitchen.ktnName,1
    FROM            TTrnHdr LEFT OUTER JOIN
                          TDocName trnhdrmcname ON TTrnHdr.trnhdrMachineNameid = trnhdrmcname.docnameid LEFT OUTER JOIN
                          TStoTrans ON TTrnHdr.trnhdrid = TStoTrans.trnhdrid LEFT OUTER JOIN
                          TKitchen ON TStoTrans.ktnid = TKitchen.ktnid LEFT OUTER JOIN
                          TStoItmAcc LEFT OUTER JOIN
                          TStoItmCat ON TStoItmAcc.stoitmCatid = TStoItmCat.stoitmCatid ON TStoTrans.stoitmid = TStoItmAcc.stoitmid

    WHERE    (TStoTrans.StoTransType = 9 or TStoTrans.StoTransType = 10)  and {6}
    GROUP BY TStoItmCat.stoitmCatName,TStoItmCat.stoitmCatIndex, TStoItmAcc.stoitmName, TStoItmAcc.stoitmIndex,TKitchen.ktnName)
    ORDER BY TStoItmCat.stoitmCatIndex, TStoItmAcc.stoitmIndex

    select * from @OutStoItm  order by ktnName,catName,stoitmName
END

----StockBalanceAmt----
--Tbl 3
SELECT GETDATE() as DateAsAt, ROUND(SUM(ISNULL(StoTransQty,0)*ISNULL(stoitmMvAvg,0)),2) as 'Amt' FROM TStoTrans LEFT JOIN TStoItmMvg ON TStoTrans.stoitmid=TStoItmMvg.stoitmid AND TStoTrans.bchid=TStoItmMvg.bchid

----StockDepositExpiredItem----
--Tbl 4
SELECT stoitmid, stoitmName, SUM(StoTransQty) as 'QTY' FROM VStoTrans 
WHERE StoTransType=25 AND DATEADD(MINUTE,{18},StoTransCreateDate) between @dtFrom and @dtTo
GROUP BY stoitmid, stoitmName
ORDER BY stoitmName

     ";

        // @tblLog copies the VLog rows inside the window that also pass {8}. The seven log sets
        // count and sum that copy for LogTypeid 1, 2, 3, 5, 6, 8 and 12, each giving an amount of
        // 0 when empty. Unlike _3, the type 6 set here sums LogAmount. Tbl 8 and 9 select cashier
        // records by creation time instead of {9}. Tbl 10 and 11 repeat the per-cashier session
        // loop from _4. In end-of-day mode, Tbl 16 returns every type 1 record of @BatchFrom, with
        // no machine filter; otherwise it is empty.
        szSQL_SalesItemTrans_10 = @"

 declare @trhhdridStart int;
 declare @trhhdridEnd int;
 declare @BatchNo int;
 declare @BatchFrom int;
 declare @bEOD bit;
 declare @MachineName nvarchar(200);
 declare @CashierMachineName nvarchar(200);

 declare @dtTo datetime;
 declare @dtFrom datetime;

 declare @Pax integer;
 declare @ItemQty integer;
 declare @TakeAwayQty integer;
 declare @dtTotalTrn integer;

 declare @chrtrnRowid integer;
 declare @chrtrnMachineName nvarchar(200);
 declare @chrtrnBatch integer;

 declare @DiscountID int;
 declare @ChargesID int;
 declare @RptSel bigint

 set @DiscountID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='DISCOUNT'),-1);
 set @ChargesID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='EXTRA CHARGES'),-1);

 set @BatchNo={0};
 set @BatchFrom={10};
 set @MachineName=N'{1}';
 set @CashierMachineName=N'{7}';
 set @dtFrom=({2});
 set @dtTo=ISNULL(({3}), GETDATE());
 set @bEOD={11};
 set @RptSel={20};




if(@bEOD=0) begin;

    set @trhhdridStart=(select chrtrnLasttrnhdrid from VChrTrn where  MachineName=@CashierMachineName and chrtrnType=1 and chrtrnBatch=@BatchFrom);
    if (@BatchFrom=1) begin 
        if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
    end else begin
        if @trhhdridStart is null begin set @trhhdridStart=0 end ;
    end

    select @trhhdridEnd=(select chrtrnLasttrnhdrid from VChrTrn where   MachineName=@CashierMachineName and (chrtrnType=2 or chrtrnType=7) and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;

end else begin;
  --  set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch<@BatchNo and chrtrnType=6 order by chrtrndbid desc);

    if @BatchFrom=0 begin set @trhhdridStart=0;
    end else begin;
        set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch=@BatchFrom-1 and chrtrnType=6 );
        if (@BatchFrom-1=1) begin 
            if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
         end else begin
            if @trhhdridStart is null begin set @trhhdridStart=0 end ;
         end
    end;


    IF @BatchNo=0 BEGIN set @BatchNo=(SELECT MAX(chrtrnBatch) FROM TChrTrn) END;
    select @trhhdridEnd=(select top 1 chrtrnLasttrnhdrid from VChrTrn where   chrtrnType=6 and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;
END;

------ Log --------
DECLARE @tblLog TABLE (
		Logid [int], LogTypeid [tinyint],
		LogTime [datetime],
		LogDevName [nvarchar](4000), LogUsrName [nvarchar](4000), LogType [nvarchar](4000), LogMsg [nvarchar](4000), 
		LogAmount [money])
INSERT INTO @tblLog (
		Logid, LogTypeid,
		LogTime,
		LogDevName, LogUsrName, LogType, LogMsg,
		LogAmount)
SELECT  Logid, LogTypeid,
		LogTime,
		LogDevName, LogUsrName, LogType, LogMsg,
		LogAmount
FROM	VLog 
WHERE   LogTime between @dtFrom and @dtTo {8}
ORDER BY Logid


------ChrTrnGroupByType--------
-- Tbl 0
select chrtrnType,SUM(chrtrnAmount) as 'Amount',count(*) as 'Qty' from VChrTrn where {9} Group by chrtrnType

------LogTotalDeleteItem--------
-- Tbl 1
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0) as 'TotalAmount' from @tblLog where LogTypeid=1

------LogTotalModifyItem--------
-- Tbl 2
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0) as 'TotalAmount' from @tblLog where LogTypeid=2

------LogTotalDeleteTable--------
-- Tbl 3
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0) as 'TotalAmount' from @tblLog where LogTypeid=3

------LogTotalVoid--------
-- Tbl 4
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0) as 'TotalAmount' from @tblLog where LogTypeid=5

------LogTotalOpenDrawer--------
-- Tbl 5
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0) as 'TotalAmount' from @tblLog where LogTypeid=6

----LogTotalReprintDepartment----
-- Tbl 6
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0) as 'TotalAmount' from @tblLog where LogTypeid=8

------LogTotalRefundItem--------
-- Tbl 7
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0) as 'TotalAmount' from @tblLog where LogTypeid=12

------MultiChrTrnGroupByMachineName--------
-- Tbl 8
select * from VChrTrn where  chrtrnCreateTime between @dtFrom and @dtTo  order by MachineName,chrtrndbid

------MultiChrTrnGroupByType--------
-- Tbl 9
select chrtrnType,SUM(chrtrnAmount)as Amount,count(*) as 'Qty' from VChrTrn where  chrtrnCreateTime between @dtFrom and @dtTo group by chrtrnType

------ChrList--------
-- Tbl 10
declare @TotalSales money
declare @TotalTrans int
declare @chrtrnUserName nvarchar(255)
DECLARE @tmpStart int;
DECLARE @tmpEnd int;
DECLARE @ChrBatchTbl TABLE (rowid int, chrtrnBatch int, chrtrnMachineName nvarchar(200));
DECLARE @ChrTbl TABLE (chrtrnUserName nvarchar(255),TotalSales money,TotalTrans int, MachineName nvarchar(200));

if((select comInt32 from TCommon where comid=54)>0) begin;

    insert @ChrBatchTbl(rowid,chrtrnBatch,chrtrnMachineName) (select ROW_NUMBER() OVER(ORDER BY chrtrnBatch),chrtrnBatch,MachineName from VChrTrn where   {9} group by chrtrnBatch,MachineName);


    DECLARE OpenCatid SCROLL  CURSOR FOR     
    Select rowid from @ChrBatchTbl  Order by rowid;

    OPEN OpenCatid;
    FETCH NEXT FROM OpenCatid INTO @chrtrnRowid;
    WHILE @@FETCH_STATUS = 0 BEGIN;
        set @chrtrnMachineName=(Select chrtrnMachineName from @ChrBatchTbl where rowid=@chrtrnRowid);
        set @chrtrnBatch=(Select chrtrnBatch from @ChrBatchTbl where rowid=@chrtrnRowid);


	        set @tmpStart=(Select IsNull(chrtrnLasttrnhdrid,-1) from VChrTrn where chrtrnBatch=@chrtrnBatch and MachineName=@chrtrnMachineName and chrtrnType=1);

	        if @tmpStart<>-1 begin;
		        set @tmpEnd=(Select IsNull(chrtrnLasttrnhdrid,-1) from VChrTrn where  MachineName=@chrtrnMachineName and chrtrnBatch=@chrtrnBatch and chrtrnType=2);
		        if @tmpEnd>-1 begin;
			        set @TotalSales=(select   IsNull(SUM(trnhdrRoundAmt),0) as 'Amount' from VTrnHdr where trnhdrVoidDate is  null and  MachineName=@chrtrnMachineName and  trnhdrid > @tmpStart and trnhdrid <= @tmpEnd and trnhdrType<>4 and trnhdrType<>8 );
			        set @TotalTrans=(select   count(*) from VTrnHdr where trnhdrVoidDate is  null  and  MachineName=@chrtrnMachineName and   trnhdrid > @tmpStart and trnhdrid <= @tmpEnd and trnhdrType<>4 and trnhdrType<>8 );
			        set @chrtrnUserName=(select   chrtrnUserName from VChrTrn where  MachineName=@chrtrnMachineName and   chrtrnBatch=@chrtrnBatch and chrtrnType=2 );
			        insert INTO @ChrTbl(chrtrnUserName, TotalSales,TotalTrans,MachineName) 
					        VALUES(@chrtrnUserName,@TotalSales,@TotalTrans,@chrtrnMachineName);
		        end;

	        end;
	    FETCH NEXT FROM OpenCatid INTO @chrtrnRowid;
    END;
    CLOSE OpenCatid;
    DEALLOCATE OpenCatid;
END;

select * from @ChrTbl order by MachineName,chrtrnUserName;

------ChrListGroupByMachine--------
-- Tbl 11
select SUM(TotalSales) as TotalSales,SUM(TotalTrans) as TotalTrans,MachineName,chrtrnUserName from @ChrTbl group by MachineName,chrtrnUserName  order by MachineName,chrtrnUserName;

----VTrnKnkOff----
--Tbl 12
SELECT trnknkoffDocDate, trnknkoffDocNo, trnknkoffCreateDate, trnknkoffTotalAmt FROM VTrnKnkOff where {17}

----VKnkOffPymOthers----
--Tbl 13
SELECT pymtypeName, SUM(trnpymAmt) as amount from VTrnKnkOffMapPym where {17} and (trnpymType<>1) group by pymtypeName order by pymtypeName

----VKnkOffTotalCash----
--Tbl 14
select isnull(SUM(trnpymAmt),0) as 'TotalAmount' from VTrnKnkOffMapPym where {17} and (trnpymType=1)

----InvOutstandingAmt----
--Tbl 15
SELECT GETDATE() as DateAsAt, ISNULL((SELECT SUM(trnhdrRoundAmt) FROM TTrnHdr WHERE trnhdrType IN (4,8)),0) - ISNULL((SELECT SUM(trnknkoffTotalAmt) FROM TTrnKnkOff),0) as 'Amt'

----LastEODRecord----
--Tbl 16
if(@bEOD=0) begin;
    SELECT TOP 0 1;
end else begin;
	SELECT * FROM VChrTrn WHERE chrtrnType=1 AND chrtrnBatch=@BatchFrom;
END;

     ";

        // This script has no {19} or {20}; every set queries the views directly with its filter.
        // Tbl 3 returns all cash payment rows and Tbl 4 every VTrnFull row matching {4}. Tbl 2
        // lists only the cashier machine's records for @BatchNo without end-of-day. With
        // end-of-day it lists every machine's records from @BatchFrom to @BatchNo. @OutCat,
        // @OutStoCat and @OutStoItm are table variables local to this batch, so nothing carries
        // over between runs.
        szSQL_SalesItemTrans = @"

 declare @trhhdridStart int;
 declare @trhhdridEnd int;
 declare @BatchNo int;
 declare @BatchFrom int;
 declare @bEOD bit;
 declare @MachineName nvarchar(200);
 declare @CashierMachineName nvarchar(200);

 declare @dtTo datetime;
 declare @dtFrom datetime;

 declare @Pax integer;
 declare @ItemQty integer;
 declare @TakeAwayQty integer;
 declare @dtTotalTrn integer;

 declare @chrtrnRowid integer;
 declare @chrtrnMachineName nvarchar(200);
 declare @chrtrnBatch integer;

 declare @DiscountID int;
 declare @ChargesID int;
 
 set @DiscountID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='DISCOUNT'),-1);
 set @ChargesID=ISNULL((SELECT TOP 1 stoitmid FROM TStoItmAcc WHERE stoitmCode='EXTRA CHARGES'),-1);

 set @BatchNo={0};
 set @BatchFrom={10};
 set @MachineName=N'{1}';
 set @CashierMachineName=N'{7}';
 set @dtFrom=({2});
 set @dtTo=ISNULL(({3}), GETDATE());
 set @bEOD={11};
 

-- select chrtrnCreateTime from VChrTrn where  MachineName=@CashierMachineName and chrtrnType=1 and chrtrnBatch=@BatchNo
 --set @BatchNo=1
 --set @MachineName=N'MAIN'


if(@bEOD=0) begin;

    set @trhhdridStart=(select chrtrnLasttrnhdrid from VChrTrn where  MachineName=@CashierMachineName and chrtrnType=1 and chrtrnBatch=@BatchNo);
    if (@BatchNo=1) begin 
        if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
    end else begin
        if @trhhdridStart is null begin set @trhhdridStart=0 end ;
    end

    select @trhhdridEnd=(select chrtrnLasttrnhdrid from VChrTrn where   MachineName=@CashierMachineName and (chrtrnType=2 or chrtrnType=7) and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;

end else begin;
  --  set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch<@BatchNo and chrtrnType=6 order by chrtrndbid desc);

    if @BatchFrom=0 begin set @trhhdridStart=0;
    end else begin;
        set @trhhdridStart=(Select top 1 chrtrnLasttrnhdrid from VChrTrn where  chrtrnBatch=@BatchFrom-1 and chrtrnType=6 );
        if (@BatchFrom-1=1) begin 
            if @trhhdridStart is null or @trhhdridStart=1 begin set @trhhdridStart=0 end ;
         end else begin
            if @trhhdridStart is null begin set @trhhdridStart=0 end ;
         end
    end;



    select @trhhdridEnd=(select top 1 chrtrnLasttrnhdrid from VChrTrn where   chrtrnType=6 and chrtrnBatch=@BatchNo);
    if  @trhhdridEnd is null begin;
        Set @trhhdridEnd=(select Max(trnhdrid) from TTrnHdr);
        if  @trhhdridEnd is null begin ;
            Set @trhhdridEnd=0;
        end;
    end;
END;





select  * from TCompany;

Select * from TPntInfo where piType=1 AND piPCName=@MachineName;
 
--Tbl 2
if(@bEOD=0) begin;
    select * from VChrTrn where   MachineName=@CashierMachineName and chrtrnBatch=@BatchNo order by chrtrndbid;
end else begin;
    select * from VChrTrn where  (chrtrnBatch>=@BatchFrom and chrtrnBatch<=@BatchNo) order by chrtrndbid;
END;

select * from VTrnPym where  (trnpymType=1)  and  {4}
select * from VTrnFull where  {4}

--Tbl 5
select rank() OVER (ORDER BY th.trnhdrid) as rank,case when th.trnhdrVoidDate is null then '' else 'void' end as 'void', th.trnhdrRcpStr as RcpNum
,th.OrderNoDisp,th.Creator,th.trnhdrCreateDate,th.trnhdrRoundAmt,th.trnhdrVoidUserName 
, tp.trnpymType, tp.trnpymType as pymType, tp.trnpymAmt, th.trnhdrType
from VTrnHdr th LEFT OUTER JOIN TTrnPym tp ON th.trnhdrid = tp.trnhdrid where {5} order by rank

select pymtypeName,(trnpymAmt),trnpymNo,trnpymIssuerName,trnpymInvNo from VTrnPym where  {4}  and (trnpymType<>1) and trnknkoffid is null order by pymtypeName

select pymtypeName,SUM(trnpymAmt) as 'Amount',count(*) as 'Qty',pymtypeExpenses from VTrnPym  where {4} and trnknkoffid is null  group by pymtypeName,pymtypeExpenses

select isnull(SUM(trnpymAmt),0) as 'TotalAmount' from VTrnPym where  {4}  and (trnpymType=1) and trnknkoffid is null

--Tbl 9
select Desp1 as Item,Desp3  as [Description],sum(trndtlQty) as Qty,SUM(trndtlCost) as Cost,sum(trndtlPrice*trndtlQty) as Amount from VTrnDtl  where     {4}  and trnhdrVoidDate is null  group by Desp1,Desp3,trndtlPrice  order by Desp1
select Desp1 as Item,sum(trndtlQty) as Qty,SUM(trndtlCost) as Cost,sum(trndtlRcpLineAmt) as Amount from VTrnDtl  where    {4}   and trnhdrVoidDate is null  group by Desp1  order by Desp1

--Tbl 11
--select IsNull(SUM(ROUND(trnpymAmt,2)),0) as 'TotalAmount',Count(*) as 'Qty' from VTrnPym where   trnhdrVoidDate is  null and  {4}

select IsNull(SUM(ROUND(trnhdrTotalAmt,2)),0) as 'TotaltrnhdrTotalAmt',IsNull(ROUND(SUM(trnhdrServiceFee),2),0) as 'TotaltrnhdrServiceFee'
,IsNull(ROUND(SUM(trnhdrTaxFee),2),0) as 'TotaltrnhdrTaxFee',IsNull(SUM(ROUND(trnhdrGrossAmt,2)),0) as 'TotaltrnhdrGrossAmt'
,IsNull(SUM(ROUND(trnhdrRoundAmt,2)),0) as 'TotaltrnhdrRoundAmt',Count(*) as 'Qty'
, IsNull(SUM(ROUND(trnhdrMinusAmtBeforeTax,2)),0) as 'MinusAmtBeforeTax'
, IsNull(SUM(ROUND(trnhdrMinusAmtAfterTax,2)),0) as 'MinusAmtAfterTax'
from VTrnHdr where   {4}



------------------------------------------------------------------

DECLARE @OutCat TABLE ( ItemCount int, ItemAmount money, catid  int, catName nvarchar(500), catType int, ktnid int, ktnName nvarchar(4000))

INSERT INTO @OutCat (ItemCount, ItemAmount,catid,catName,catType, ktnid,ktnName)
(select sum(trndtlQty), sum(trndtlRcpLineAmt),catitmid,CatName,0,VTrnDtl.ktnid,VTrnDtl.ktnName from VTrnDtl LEFT OUTER JOIN
                      TMnCat ON VTrnDtl.catitmid = TMnCat.mncatid where isnull(VTrnDtl.mnitmid,0)>0  
                      and   trnhdrVoidDate is  null and  {4} and trnhdrVoidDate is null 
group by catitmid,CatName,catitmid,mncatIndex,VTrnDtl.ktnName,VTrnDtl.ktnid)
ORDER BY catitmid,mncatIndex

INSERT INTO @OutCat (ItemCount, ItemAmount,catid,catName,catType, ktnid,ktnName)
(select sum(trndtlQty), sum(trndtlRcpLineAmt),catitmid,CatName,1,VTrnDtl.ktnid,VTrnDtl.ktnName from VTrnDtl LEFT OUTER JOIN
                      TStoItmCat ON VTrnDtl.catitmid = TStoItmCat.stoitmCatid where isnull(VTrnDtl.stoitmid,0)>0  
                      and   trnhdrVoidDate is  null {15} and  {4} and trnhdrVoidDate is null 
group by catitmid,CatName,catitmid,stoitmCatIndex,VTrnDtl.ktnName,VTrnDtl.ktnid)
ORDER BY catitmid,stoitmCatIndex


INSERT INTO @OutCat (ItemCount, ItemAmount,catid,catName,catType, ktnid,ktnName)
(select SUM(trndtlQty),SUM(trndtlRcpLineAmt),0,'',2,ktnid,ktnName from VTrnDtl  where isnull(VTrnDtl.mnitmid,0)=0  and isnull(VTrnDtl.stoitmid,0)=0 and   trnhdrVoidDate is  null 
 and  {4}  and trnhdrVoidDate is null 
group by ktnid,ktnName)



--Tbl 12
select * from @OutCat order by ktnName,catName

DECLARE @OutStoCat TABLE ( catName nvarchar(500),  QTY decimal, Cost money, ktnName nvarchar(4000),stoType int)

DECLARE @OutStoItm TABLE ( catName nvarchar(500), stoitmName nvarchar(500), QTY decimal, Cost money, ktnName nvarchar(4000),stoType int)

INSERT INTO @OutStoCat (catName,QTY, Cost,ktnName,stoType)
(SELECT     (TStoItmCat.stoitmCatName),  - SUM(TStoTrans.StoTransQty) AS QTY, SUM(TStoTrans.StoTransCost) AS Cost
,TKitchen.ktnName,0
FROM            TTrnHdr LEFT OUTER JOIN
                      TDocName trnhdrmcname ON TTrnHdr.trnhdrMachineNameid = trnhdrmcname.docnameid LEFT OUTER JOIN
                      TStoTrans ON TTrnHdr.trnhdrid = TStoTrans.trnhdrid LEFT OUTER JOIN
                      TKitchen ON TStoTrans.ktnid = TKitchen.ktnid LEFT OUTER JOIN
                      TStoItmAcc LEFT OUTER JOIN
                      TStoItmCat ON TStoItmAcc.stoitmCatid = TStoItmCat.stoitmCatid ON TStoTrans.stoitmid = TStoItmAcc.stoitmid
WHERE    (TStoTrans.StoTransType = 1 or TStoTrans.StoTransType = 2)  and {6}
GROUP BY TStoItmCat.stoitmCatName, TKitchen.ktnName)

INSERT INTO @OutStoCat (catName,QTY, Cost,ktnName,stoType)
(SELECT     (TStoItmCat.stoitmCatName),  - SUM(TStoTrans.StoTransQty) AS QTY, SUM(TStoTrans.StoTransCost) AS Cost
,TKitchen.ktnName,1
FROM            TTrnHdr LEFT OUTER JOIN
                      TDocName trnhdrmcname ON TTrnHdr.trnhdrMachineNameid = trnhdrmcname.docnameid LEFT OUTER JOIN
                      TStoTrans ON TTrnHdr.trnhdrid = TStoTrans.trnhdrid LEFT OUTER JOIN
                      TKitchen ON TStoTrans.ktnid = TKitchen.ktnid LEFT OUTER JOIN
                      TStoItmAcc LEFT OUTER JOIN
                      TStoItmCat ON TStoItmAcc.stoitmCatid = TStoItmCat.stoitmCatid ON TStoTrans.stoitmid = TStoItmAcc.stoitmid
WHERE    (TStoTrans.StoTransType = 9 or TStoTrans.StoTransType = 10)  and {6}
GROUP BY TStoItmCat.stoitmCatName, TKitchen.ktnName)

select * from @OutStoCat  order by ktnName,catName


INSERT INTO @OutStoItm (catName,stoitmName,QTY, Cost,ktnName,stoType)
(SELECT     (TStoItmCat.stoitmCatName), (TStoItmAcc.stoitmName), - SUM(TStoTrans.StoTransQty) AS QTY, SUM(TStoTrans.StoTransCost) AS Cost
,TKitchen.ktnName,0
FROM            TTrnHdr LEFT OUTER JOIN
                      TDocName trnhdrmcname ON TTrnHdr.trnhdrMachineNameid = trnhdrmcname.docnameid LEFT OUTER JOIN
                      TStoTrans ON TTrnHdr.trnhdrid = TStoTrans.trnhdrid LEFT OUTER JOIN
                      TKitchen ON TStoTrans.ktnid = TKitchen.ktnid LEFT OUTER JOIN
                      TStoItmAcc LEFT OUTER JOIN
                      TStoItmCat ON TStoItmAcc.stoitmCatid = TStoItmCat.stoitmCatid ON TStoTrans.stoitmid = TStoItmAcc.stoitmid
WHERE    (TStoTrans.StoTransType = 1 or TStoTrans.StoTransType = 2)  and {6}
GROUP BY TStoItmCat.stoitmCatName,TStoItmCat.stoitmCatIndex, TStoItmAcc.stoitmName, TStoItmAcc.stoitmIndex,TKitchen.ktnName)
ORDER BY TStoItmCat.stoitmCatIndex, TStoItmAcc.stoitmIndex

INSERT INTO @OutStoItm (catName,stoitmName,QTY, Cost,ktnName,stoType)
(SELECT     (TStoItmCat.stoitmCatName), (TStoItmAcc.stoitmName), - SUM(TStoTrans.StoTransQty) AS QTY, SUM(TStoTrans.StoTransCost) AS Cost
,TKitchen.ktnName,1
FROM            TTrnHdr LEFT OUTER JOIN
                      TDocName trnhdrmcname ON TTrnHdr.trnhdrMachineNameid = trnhdrmcname.docnameid LEFT OUTER JOIN
                      TStoTrans ON TTrnHdr.trnhdrid = TStoTrans.trnhdrid LEFT OUTER JOIN
                      TKitchen ON TStoTrans.ktnid = TKitchen.ktnid LEFT OUTER JOIN
                      TStoItmAcc LEFT OUTER JOIN
                      TStoItmCat ON TStoItmAcc.stoitmCatid = TStoItmCat.stoitmCatid ON TStoTrans.stoitmid = TStoItmAcc.stoitmid

WHERE    (TStoTrans.StoTransType = 9 or TStoTrans.StoTransType = 10)  and {6}
GROUP BY TStoItmCat.stoitmCatName,TStoItmCat.stoitmCatIndex, TStoItmAcc.stoitmName, TStoItmAcc.stoitmIndex,TKitchen.ktnName)
ORDER BY TStoItmCat.stoitmCatIndex, TStoItmAcc.stoitmIndex

select * from @OutStoItm  order by ktnName,catName,stoitmName



------OnHour--------
-- Tbl 15
SELECT 
       DATEPART(hour,trnhdrCreateDate) AS OnHour,
       COUNT(*) AS Totals,
       SUM(trnhdrPax) AS Pax,
       SUM(trnhdrTotalAmt) as TotalAmt,
       CASE WHEN SUM(trnhdrPax)>0 then SUM(trnhdrTotalAmt)/SUM(trnhdrPax) else 0 end as AvgSpent,
       CASE WHEN COUNT(*)>0 then SUM(trnhdrTotalAmt)/COUNT(*) else 0 end as AvgTransAmt,
       SUM(CASE WHEN SUBSTRING(OrderNoDisp,1,2)=N'TA' or SUBSTRING(OrderNoDisp,1,1)=N'-' then 1 else 0 end) AS TakeAwayQty,
       SUM(CASE WHEN SUBSTRING(OrderNoDisp,1,2)=N'TA' or SUBSTRING(OrderNoDisp,1,1)=N'-' then 0 else 1 end) AS DineInQty

FROM VTrnHdr  where   trnhdrVoidDate is  null and   {4}
GROUP BY DATEPART(hour,trnhdrCreateDate)
order by DATEPART(hour,trnhdrCreateDate)

------Transcation by--------
-- Tbl 16
SELECT 
		Creator,
       COUNT(*) AS Totals,
       SUM(trnhdrPax) AS Pax,
       SUM(trnhdrTotalAmt) as TotalAmt,
       SUM(trnhdrRoundAmt) as TotalRoundAmt,
       CASE WHEN SUM(trnhdrPax)>0 then SUM(trnhdrTotalAmt)/SUM(trnhdrPax) else 0 end as AvgSpent,
       CASE WHEN COUNT(*)>0 then SUM(trnhdrTotalAmt)/COUNT(*) else 0 end as AvgTransAmt,
       SUM(CASE WHEN SUBSTRING(OrderNoDisp,1,2)=N'TA' or SUBSTRING(OrderNoDisp,1,1)=N'-' then 1 else 0 end) AS TakeAwayQty,
       SUM(CASE WHEN SUBSTRING(OrderNoDisp,1,2)=N'TA' or SUBSTRING(OrderNoDisp,1,1)=N'-' then 0 else 1 end) AS DineInQty

FROM VTrnHdr  where   trnhdrVoidDate is  null and {4}
GROUP BY Creator
order by Creator;


-- Tbl 17
SELECT sum(trndtlRcpLineAmt) as Amount, SUM(trndtlQty) as Qty,  catitmid, trndtlDesp1, ISNULL(VCatHierachy.mncatHierachyName,'Non') as mncatHierachyName
  FROM    VTrnFull LEFT OUTER JOIN  VCatHierachy ON VTrnFull.catitmid = VCatHierachy.mncatid
  where   trnhdrVoidDate is  null  and VTrnFull.stoitmid=0 and {4}
  group by  catitmid,mncatHierachyName,trndtlDesp1
  order by catitmid,mncatHierachyName,trndtlDesp1



-- Tbl 18
SELECT     VTrnFull.OrderByUser, trndtlDesp1, SUM(VTrnFull.trndtlCommission) AS Commission, SUM(VTrnFull.trndtlQty) 
                      AS Qty
FROM         VTrnFull 
where trnhdrVoidDate is null and VTrnFull.trndtlCommission>0 and {4}
GROUP BY VTrnFull.OrderByUser, trndtlDesp1 order by VTrnFull.OrderByUser

-- Tbl 19
SELECT     VTrnFull.OrderByUser, SUM(VTrnFull.trndtlCommission) AS Commission, SUM(VTrnFull.trndtlQty) 
                      AS Qty
FROM         VTrnFull 
where trnhdrVoidDate is null and VTrnFull.trndtlCommission>0 and {4}
GROUP BY VTrnFull.OrderByUser Order by OrderByUser

-- Tbl 20
SELECT     BillUserName, SUM(trnhdrRoundAmt) AS trnhdrRoundAmt, COUNT(*) AS Qty
FROM         VTrnHdr 
where BillUserName<>N'' and {4}
GROUP BY BillUserName Order by BillUserName

-- Tbl 21
select chrtrnType,SUM(chrtrnAmount) as 'Amount',count(*) as 'Qty' from VChrTrn where  {9} Group by chrtrnType



------Statistic---Log--------
-- Tbl 22
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0)  as 'TotalDeleteItem' from VLog  where  LogTypeid=1 and  LogTime between @dtFrom and @dtTo  {8}
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0)  as 'TotalModifyItem' from VLog  where  LogTypeid=2  and  LogTime between @dtFrom and @dtTo  {8}
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0)  as 'TotalDeleteTable' from VLog  where  LogTypeid=3 and  LogTime between @dtFrom and @dtTo  {8}
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0)  as 'TotalVoid' from VLog  where  LogTypeid=5 and   LogTime between @dtFrom and @dtTo  {8}
select Count(*) as 'TotalCount', 0 'TotalOpenDrawer' from VLog  where  LogTypeid=6 and   LogTime between @dtFrom and @dtTo  {8}



------BillUser--------
-- Tbl 27
SELECT COUNT(*) as Qty,	SUM(trnhdrRoundAmt) as 'Amount',BillUserName  FROM VTrnHdr  where BillUserName<>N'' and  {4} group by BillUserName order by BillUserName

-- Tbl 28, 29
select * from VChrTrn where  chrtrnCreateTime between @dtFrom and @dtTo  order by MachineName,chrtrndbid
select chrtrnType,SUM(chrtrnAmount)as Amount,count(*) as 'Qty' from VChrTrn where  chrtrnCreateTime between @dtFrom and @dtTo group by chrtrnType

-- Tbl 30
SELECT BillUserName,sum(trndtlRcpLineAmt) as Amount, SUM(trndtlQty) as Qty,  catitmid, trndtlDesp1, ISNULL(VCatHierachy.mncatHierachyName,'Non') as mncatHierachyName
  FROM    VTrnFull LEFT OUTER JOIN  VCatHierachy ON VTrnFull.catitmid = VCatHierachy.mncatid
  where   trnhdrVoidDate is  null  and VTrnFull.stoitmid=0  and {4}
  group by  BillUserName,catitmid,mncatHierachyName,trndtlDesp1
  order by BillUserName,catitmid,mncatHierachyName,trndtlDesp1


----------------------------------------------
----------------------------------------------
------Payment----------
-- Tbl 31,32,33
select  isnull(KtnName,'') as KtnName,IsNull(SUM(trndtlQty),0) as 'Qty', IsNull(SUM(trndtlRcpLineAmt),0) as 'Amount' from VTrnDtl where trnhdrVoidDate is  null {15} and  {4} group by KtnName
select  Count(*) as 'Qty', IsNull(SUM(trnhdrRoundAmt),0) as 'Amount' from VTrnHdr where trnhdrVoidDate is  null and   {4}
select  Count(*) as 'Qty', IsNull(SUM(trndtlPropAddAmt),0) as 'Amount' from VTrnDtl where trnhdrVoidDate is  null and   {4} and trndtlPropAddAmt<>0

------Payment----------
-- Tbl 34
select Count(*) as Qty, ISNull(SUM(trnhdrRoundAmt-trnhdrTotalAmt),0) as 'Amount' from VTrnHdr where trnhdrRoundAmt-trnhdrTotalAmt<>0 and  trnhdrVoidDate is  null and   {4}

------Statistic---Item Qty--------

-- Tbl 35
set @Pax=(select SUM(trnhdrPax)  from VTrnHdr  where    trnhdrVoidDate is  null and   {4}   )
if(@Pax>1) begin
	select @Pax as PAX,SUM(trnhdrRoundAmt)/@Pax as 'AvgSpent' from VTrnHdr  where    trnhdrVoidDate is  null and   {4} 
end else begin
	select 0 as PAX,0	as 'AvgSpent'
end
set @ItemQty=(select SUM(trndtlQty)  from VTrnFull  where    trnhdrVoidDate is  null and   {4}   )
if(@ItemQty>0) begin
	select @ItemQty as 'TotalItemQty', SUM(trndtlRcpLineAmt)/@ItemQty as 'AvgSpent' from VTrnFull  where    trnhdrVoidDate is  null and   {4}  
end else begin
	select 0 as 'TotalItemQty',0	as 'AvgSpent'
end

set @dtTotalTrn=(select Count(*)  from VTrnHdr  where    trnhdrVoidDate is  null and  {4}    )
if(@dtTotalTrn>0) begin
	select @dtTotalTrn as 'TotalTransaction', SUM(trnhdrRoundAmt)/@dtTotalTrn as 'AvgTransactionSpent' from VTrnHdr  where    trnhdrVoidDate is  null and   {4}    and trnhdrVoidDate is null 
end else begin
	select 0 as 'TotalTransaction',0	as 'AvgTransactionSpent'
end

------Statistic---Dine in take away--------
-- Tbl 38
select Count(*) as 'TakeAwayQty',IsNull(SUM(trnhdrRoundAmt),0)  as 'TakeAwayAmt' from VTrnHdr  where    trnhdrVoidDate is  null and   {4}    and (OrderNoDisp LIKE '-%' or OrderNoDisp LIKE 'TA%') 
select Count(*) as 'DineInQty',IsNull(SUM(trnhdrRoundAmt),0)  as 'DineInAmt' from VTrnHdr  where    trnhdrVoidDate is  null and   {4}    and Not(OrderNoDisp LIKE '-%' or OrderNoDisp LIKE 'TA%') 
select Count(*) as 'AllQty',IsNull(SUM(trnhdrRoundAmt),0)  as 'AllAmt' from VTrnHdr  where    trnhdrVoidDate is  null and  {4} 

------Payment----------
-- Tbl 41
select pymtypeName,SUM(trnpymAmt) as 'Amount', IsNull(count(*),0) as 'Qty' from VTrnPym  where  {4} and (pymtypeid<>1) and trnknkoffid is null group by pymtypeName
select pymtypeName,SUM(trnpymAmt) as 'Amount', IsNull(count(*),0) as 'Qty' from VTrnPym  where  {4} and (pymtypeid=1) and trnknkoffid is null group by pymtypeName

------TAX----------
-- Tbl 43
select isnull(count(*),0) as 'TotalCount' ,isnull(SUM(trnhdrGrossAmt),0) as 'TotalAmount' ,isnull(SUM(trnhdrServiceFee),0) as 'ServiceFee' , trnhdrServicePercent from VTrnHdr where  {4}   and (trnhdrServiceFee<>0) GROUP BY trnhdrServicePercent
select isnull(count(*),0) as 'TotalCount' ,isnull(SUM(trnhdrGrossAmt),0) as 'TotalAmount' ,isnull(SUM(trnhdrTaxFee),0) as 'GovFee',trnhdrTaxPercent from VTrnHdr where  {4}   and (trnhdrTaxFee<>0) GROUP BY trnhdrTaxPercent

        
------Discount--------
-- Tbl 45
select  [trndtlPropMinusPercent] as 'FixPercent',count(*) as 'Qty',-SUM((([trndtlPrice]+[trndtlPropAddAmt])*[trndtlQty])-[trndtlRcpLineAmt]) as 'DiffAmount' from [VTrnDtl] where [trndtlPropMinusPercent] <> 0  and trnhdrVoidDate is  null and  {4} group by [trndtlPropMinusPercent] order by [trndtlPropMinusPercent] desc
select  [trndtlPropMinusAmt] as 'FixAmount',count(*) as 'Qty',-SUM((([trndtlPrice]+[trndtlPropAddAmt])*[trndtlQty])-[trndtlRcpLineAmt]) as 'DiffAmount' from [VTrnDtl] where [trndtlPropMinusAmt] <> 0  and trnhdrVoidDate is  null and  {4}  group by [trndtlPropMinusAmt] order by [trndtlPropMinusAmt] desc

------Chr--------
-- Tbl 47
declare @TotalSales money
declare @TotalTrans int
declare @chrtrnUserName nvarchar(255)
DECLARE @tmpStart int;
DECLARE @tmpEnd int;
DECLARE @ChrBatchTbl TABLE (rowid int, chrtrnBatch int, chrtrnMachineName nvarchar(200));
DECLARE @ChrTbl TABLE (chrtrnUserName nvarchar(255),TotalSales money,TotalTrans int, MachineName nvarchar(200));

if((select comInt32 from TCommon where comid=54)>0) begin;

    insert @ChrBatchTbl(rowid,chrtrnBatch,chrtrnMachineName) (select ROW_NUMBER() OVER(ORDER BY chrtrnBatch),chrtrnBatch,MachineName from VChrTrn where   {9} group by chrtrnBatch,MachineName);


    DECLARE OpenCatid SCROLL  CURSOR FOR     
    Select rowid from @ChrBatchTbl  Order by rowid;

    OPEN OpenCatid;
    FETCH NEXT FROM OpenCatid INTO @chrtrnRowid;
    WHILE @@FETCH_STATUS = 0 BEGIN;
        set @chrtrnMachineName=(Select chrtrnMachineName from @ChrBatchTbl where rowid=@chrtrnRowid);
        set @chrtrnBatch=(Select chrtrnBatch from @ChrBatchTbl where rowid=@chrtrnRowid);


	        set @tmpStart=(Select IsNull(chrtrnLasttrnhdrid,-1) from VChrTrn where chrtrnBatch=@chrtrnBatch and MachineName=@chrtrnMachineName and chrtrnType=1);

	        if @tmpStart<>-1 begin;
		        set @tmpEnd=(Select IsNull(chrtrnLasttrnhdrid,-1) from VChrTrn where  MachineName=@chrtrnMachineName and chrtrnBatch=@chrtrnBatch and chrtrnType=2);
		        if @tmpEnd>-1 begin;
			        set @TotalSales=(select   IsNull(SUM(trnhdrRoundAmt),0) as 'Amount' from VTrnHdr where trnhdrVoidDate is  null and  MachineName=@chrtrnMachineName and  trnhdrid > @tmpStart and trnhdrid <= @tmpEnd and trnhdrType<>4 and trnhdrType<>8 );
			        set @TotalTrans=(select   count(*) from VTrnHdr where trnhdrVoidDate is  null  and  MachineName=@chrtrnMachineName and   trnhdrid > @tmpStart and trnhdrid <= @tmpEnd and trnhdrType<>4 and trnhdrType<>8 );
			        set @chrtrnUserName=(select   chrtrnUserName from VChrTrn where  MachineName=@chrtrnMachineName and   chrtrnBatch=@chrtrnBatch and chrtrnType=2 );
			        insert INTO @ChrTbl(chrtrnUserName, TotalSales,TotalTrans,MachineName) 
					        VALUES(@chrtrnUserName,@TotalSales,@TotalTrans,@chrtrnMachineName);
		        end;

	        end;
	    FETCH NEXT FROM OpenCatid INTO @chrtrnRowid;
    END;
    CLOSE OpenCatid;
    DEALLOCATE OpenCatid;
END;

select * from @ChrTbl order by MachineName,chrtrnUserName;
select SUM(TotalSales) as TotalSales,SUM(TotalTrans) as TotalTrans,MachineName,chrtrnUserName from @ChrTbl group by MachineName,chrtrnUserName  order by MachineName,chrtrnUserName;


----Deposit----

--Tbl 49

select IsNull(SUM(ROUND(trnhdrTotalAmt,2)),0) as 'TotaltrnhdrTotalAmt',IsNull(ROUND(SUM(trnhdrServiceFee),2),0) as 'TotaltrnhdrServiceFee'
,IsNull(ROUND(SUM(trnhdrTaxFee),2),0) as 'TotaltrnhdrTaxFee',IsNull(SUM(ROUND(trnhdrGrossAmt,2)),0) as 'TotaltrnhdrGrossAmt'
,IsNull(SUM(ROUND(trnhdrRoundAmt,2)),0) as 'TotaltrnhdrRoundAmt',Count(*) as 'Qty'
, IsNull(SUM(ROUND(trnhdrMinusAmtBeforeTax,2)),0) as 'MinusAmtBeforeTax'
, IsNull(SUM(ROUND(trnhdrMinusAmtAfterTax,2)),0) as 'MinusAmtAfterTax'
from VTrnHdr where  {12}

--Tbl 50
select rank() OVER (ORDER BY th.trnhdrid) as rank,case when th.trnhdrVoidDate is null then '' else 'void' end as 'void', th.trnhdrRcpStr as RcpNum
,th.OrderNoDisp,th.Creator,th.trnhdrCreateDate,th.trnhdrRoundAmt,th.trnhdrVoidUserName 
, tp.trnpymType, tp.trnpymType as pymType, tp.trnpymAmt
from VTrnHdr th RIGHT OUTER JOIN TTrnPym tp ON th.trnhdrid = tp.trnhdrid where {14} order by rank

--Tbl 51
select pymtypeName,(trnpymAmt),trnpymNo,trnpymIssuerName,trnpymInvNo from VTrnPym where {12} and (trnpymType<>1) and trnknkoffid is null order by pymtypeName

--Tbl 52
select pymtypeName,SUM(trnpymAmt) as 'Amount',count(*) as 'Qty',pymtypeExpenses from VTrnPym  where {12} and trnknkoffid is null  group by pymtypeName,pymtypeExpenses

--Tbl 53
select isnull(SUM(trnpymAmt),0) as 'TotalAmount' from VTrnPym where {12}  and (trnpymType=1) and trnknkoffid is null

--Tbl 54 Discount and Extra Chargers
select  trndtlLineType, IsNull(SUM(trndtlQty),0) as 'Qty', IsNull(SUM(trndtlRcpLineAmt),0) as 'Amount' from VTrnDtl where trnhdrVoidDate is  null AND trndtlLineType IN (9,12) and  {4} group by trndtlLineType

-- Tbl 55, Log
select Count(*) as 'TotalCount', IsNull(SUM(LogAmount),0)  as 'TotalReprintDepartment' from VLog  where  LogTypeid=8 and  LogTime between @dtFrom and @dtTo  {8}


-- Tbl 56, Discount Transaction
SELECT trnhdrCreateDate, trnhdrRcpStr as RcpNum, trndtlRcpLineAmt, case when trnhdrVoidDate is null then '' else 'void' end as 'void' FROM VTrnFull WHERE {4} AND stoitmid=@DiscountID
UNION
SELECT trnhdrCreateDate, trnhdrRcpStr as RcpNum, -((([trndtlPrice]+[trndtlPropAddAmt])*[trndtlQty])-[trndtlRcpLineAmt]) as 'trndtlRcpLineAmt', case when trnhdrVoidDate is null then '' else 'void' end as 'void' FROM VTrnFull WHERE ([trndtlPropMinusPercent] <> 0 OR [trndtlPropMinusAmt] <> 0) AND {4} 

-- Tbl 57, Extra Charges Transaction
SELECT trnhdrCreateDate, trnhdrRcpStr as RcpNum, trndtlRcpLineAmt, case when trnhdrVoidDate is null then '' else 'void' end as 'void' FROM VTrnFull WHERE {4} AND stoitmid=@ChargesID


----Invoice----

--Tbl 58
select IsNull(SUM(ROUND(trnhdrTotalAmt,2)),0) as 'TotaltrnhdrTotalAmt',IsNull(ROUND(SUM(trnhdrServiceFee),2),0) as 'TotaltrnhdrServiceFee'
,IsNull(ROUND(SUM(trnhdrTaxFee),2),0) as 'TotaltrnhdrTaxFee',IsNull(SUM(ROUND(trnhdrGrossAmt,2)),0) as 'TotaltrnhdrGrossAmt'
,IsNull(SUM(ROUND(trnhdrRoundAmt,2)),0) as 'TotaltrnhdrRoundAmt',Count(*) as 'Qty'
, IsNull(SUM(ROUND(trnhdrMinusAmtBeforeTax,2)),0) as 'MinusAmtBeforeTax'
, IsNull(SUM(ROUND(trnhdrMinusAmtAfterTax,2)),0) as 'MinusAmtAfterTax'
from VTrnHdr where  {16}

--Tbl 59
SELECT * FROM VTrnKnkOff where {17}

--Tbl 60
SELECT pymtypeName, SUM(trnpymAmt) as amount from VTrnKnkOffMapPym where {17} and (trnpymType<>1) group by pymtypeName order by pymtypeName

--Tbl 61
select isnull(SUM(trnpymAmt),0) as 'TotalAmount' from VTrnKnkOffMapPym where {17} and (trnpymType=1)

--Tbl 62 Invoice Outstanding Amount as at date
SELECT GETDATE() as DateAsAt, ISNULL((SELECT SUM(trnhdrRoundAmt) FROM TTrnHdr WHERE trnhdrType IN (4,8)),0) - ISNULL((SELECT SUM(trnknkoffTotalAmt) FROM TTrnKnkOff),0) as 'Amt'

--Tbl 63 Stock Balance Amount as at date
SELECT GETDATE() as DateAsAt, ROUND(SUM(ISNULL(StoTransQty,0)*ISNULL(stoitmMvAvg,0)),2) as 'Amt' FROM TStoTrans LEFT JOIN TStoItmMvg ON TStoTrans.stoitmid=TStoItmMvg.stoitmid AND TStoTrans.bchid=TStoItmMvg.bchid

--Tbl 64
if(@bEOD=0) begin;
    SELECT 1;
end else begin;
	SELECT TOP 1 * FROM VChrTrn WHERE chrtrnType=6 AND chrtrnBatch<@BatchNo ORDER BY chrtrndbid desc
END;

--Tbl 65
SELECT stoitmid, stoitmName, SUM(StoTransQty) as 'QTY' FROM VStoTrans 
WHERE StoTransType=25 AND DATEADD(MINUTE,{18},StoTransCreateDate) between @dtFrom and @dtTo
GROUP BY stoitmid, stoitmName
ORDER BY stoitmName

--Tbl 66
select pymtypeName,SUM(trnpymAmt) as 'Amount', count(*) as 'Qty', pymtypeExpenses from VTrnPym  where {13} and trnknkoffid is null  group by pymtypeName,pymtypeExpenses

--Tbl 67
select pymtypeName, trnpymIssuerName, SUM(trnpymAmt) as 'Amount', count(*) as 'Qty' from VTrnPym  where {4} and trnpymIssuerName<>'' and trnknkoffid is null  group by pymtypeName, trnpymIssuerName

--Tbl 68
select pymtypeName, trnpymIssuerName, SUM(trnpymAmt) as 'Amount', count(*) as 'Qty' from VTrnPym  where {12} and trnpymIssuerName<>'' and trnknkoffid is null  group by pymtypeName, trnpymIssuerName

     ";
    }
}
