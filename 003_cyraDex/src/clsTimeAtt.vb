''' <summary>
''' Holds three SQL Server batch templates that each record one time-attendance punch for a user in
''' a branch, plus two enums. Each template is a composite-format string whose numbered placeholders
''' take the user name, MAC, PC name, log type, punch type, reason, branch id and an optional log
''' time before it runs. Every batch maps each of those names to a TDocName id, creating the id when
''' the name is new, then inserts one TTmAttLog row, all inside a single transaction. A batch
''' selects 0 on success, -1 when no id can be allocated, or a text message when a rule rejects the
''' punch. The three batches differ only in those rules.
''' </summary>
Public Class clsTimeAtt
    ''' <summary>
    ''' Members take underlying values 0 to 5 in declaration order, so Non is 0 and is also the
    ''' value of any field of this type that was never assigned.
    ''' </summary>
    Public Enum enumType
        Non
        ''' <summary>
        ''' Underlying value 1; the batches below treat a log type of 1 as clock-in when choosing
        ''' between their 'Already Clock In' and 'Already Clock Out' messages.
        ''' </summary>
        TimeAttnClockIn
        ''' <summary>
        ''' Underlying value 2, the same number szSQL_TimeAttLog assumes as the previous log type
        ''' for a user with no punches.
        ''' </summary>
        TimeAttnClockOut
        UserLevel
        UserPermission
        UserInfo
    End Enum

    ''' <summary>
    ''' Members take underlying values 0 to 4 in order, so Non, at 0, is the default value.
    ''' </summary>
    Public Enum enumLvlType
        Non
        UsrLevel
        UsrRptLevel
        UsrLevel2
        UsrRptLevel2
    End Enum

    ''' <summary>
    ''' Placeholders {0} to {8} are the user name, MAC, PC name, log type, punch type, reason,
    ''' branch id, log time text and a time-check flag. An empty log time means server time. With
    ''' flag 1, the batch aborts if the newest TTmAttLog time is later than server time and shows
    ''' both times. A punch of the same type as the user's latest one is accepted only after more
    ''' than 12 hours. For example, with a last clock-in at 08:00, a clock-in at 19:00 fails because
    ''' 20:00 &lt; 19:00 is false, while one at 21:00 logs. With no history the latest type defaults
    ''' to 2, so a first type-2 punch compares against NULL and is rejected.
    ''' </summary>
    Public Shared szSQL_TimeAttLog As String = <a><![CDATA[

declare @nDiff int
declare @szMAC nvarchar(250)
declare @szPCName nvarchar(250)
declare @docid1 int
declare @docid2 int
declare @docid3 int
declare @LogType int
declare @LastLogType int
declare @DoLog bit
declare @LastLogTime datetime
declare @UserName nvarchar(250)
declare @docid int
declare @tmattlogPunchType tinyint
declare @szReason nvarchar(250)
declare @bchid int
declare @docnameid int
declare @Logid int
declare @szTimeLog nvarchar(250)
declare @tmattlogTime datetime
declare @LastTransaction datetime
declare @ChkTime int

select @UserName=N'{0}'
select @szMAC=N'{1}'
select @szPCName=N'{2}'
select @LogType={3}
select @tmattlogPunchType={4}
select @szReason=N'{5}'
select @bchid={6}
select @szTimeLog=N'{7}'
select @ChkTime={8}

if(@szTimeLog = N'') begin
    set @tmattlogTime = getdate();
end else begin;
    set @tmattlogTime = @szTimeLog;
End;


--select @szMAC=N'rr'
--select @szPCName=N'tt'
--select @LogType=0

set @DoLog=0

begin transaction 

IF (@ChkTime=1) BEGIN
	SET @LastTransaction=ISNULL((SELECT TOP 1 tmattlogTime FROM TTmAttLog ORDER BY tmattlogTime desc), GETDATE())
	IF (@LastTransaction>GETDATE()) BEGIN ROLLBACK TRANSACTION SELECT N'Server Time Error.' + CHAR(13)+CHAR(10) + 'Server Time : ' + CONVERT(VARCHAR, GETDATE() ,113) + CHAR(13)+CHAR(10) + 'Last Active : ' + CONVERT(VARCHAR, @LastTransaction ,113) RETURN END
END

set @docid =(ISNULL((SELECT top 1 docnameid from TDocName where docName=@UserName and bchid=@bchid),0)) 
if @docid=0 begin
	SET @docid=ISNULL((SELECT docHdrLastId FROM TDocPrefix WITH (UPDLOCK, HOLDLOCK) WHERE docid=28 AND bchid=@bchid)+1,0)
    IF @docid=0 BEGIN SET @docid=ISNULL((SELECT MAX(docnameid) FROM TDocName WITH (UPDLOCK, HOLDLOCK) WHERE bchid=@bchid),0)+1 END
    IF @docid=0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;
    UPDATE TDocPrefix SET docHdrLastId=@docid WHERE docid=28 AND bchid=@bchid
	Insert TDocName(docnameid, docName, bchid) Values(@docid, @UserName, @bchid)
END

Set @LastLogType=ISNULL((select top 1 tmattLogType from VTmAttLog where UserName=@UserName and bchid=@bchid order by tmattlogTime desc),2)
if(@LastLogType <> @LogType) begin
	set @DoLog=1
	
end else begin
	set @LastLogTime=(select top 1 tmattlogTime from VTmAttLog where UserName=@UserName and bchid=@bchid order by tmattlogTime desc)
	if(DATEADD(hh,12, @LastLogTime) < @tmattlogTime) begin
		set @DoLog=1
	end else begin
		ROLLBACK TRANSACTION
		if(@LogType=1) begin
			select 'Already Clock In'
		end else begin
			select 'Already Clock Out'
		end
		
		return 
	end
end

if(@DoLog=1) begin

	SET @docid1=(ISNULL((Select top 1 docnameid From TDocName where CAST(docName AS varbinary(250))=CAST(@szMAC AS varbinary(250)) AND docName=@szMAC AND bchid=@bchid),0)) 
	if @docid1=0 begin
		SET @docid1=ISNULL((SELECT docHdrLastId FROM TDocPrefix WITH (UPDLOCK, HOLDLOCK) WHERE docid=28 AND bchid=@bchid)+1,0)
		IF @docid1=0 BEGIN SET @docid1=ISNULL((SELECT MAX(docnameid) FROM TDocName WITH (UPDLOCK, HOLDLOCK) WHERE bchid=@bchid),0)+1 END
		IF @docid1=0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;
		UPDATE TDocPrefix SET docHdrLastId=@docid1 WHERE docid=28 AND bchid=@bchid
		Insert TDocName(docnameid, docName, bchid) Values(@docid1, @szMAC, @bchid)
	END	

	SET @docid2=(ISNULL((Select top 1 docnameid From TDocName where CAST(docName AS varbinary(250))=CAST(@szPCName AS varbinary(250)) AND docName=@szPCName AND bchid=@bchid),0)) 
	if @docid2=0 begin
		SET @docid2=ISNULL((SELECT docHdrLastId FROM TDocPrefix WITH (UPDLOCK, HOLDLOCK) WHERE docid=28 AND bchid=@bchid)+1,0)
		IF @docid2=0 BEGIN SET @docid2=ISNULL((SELECT MAX(docnameid) FROM TDocName WITH (UPDLOCK, HOLDLOCK) WHERE bchid=@bchid),0)+1 END
		IF @docid2=0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;
		UPDATE TDocPrefix SET docHdrLastId=@docid2 WHERE docid=28 AND bchid=@bchid
		Insert TDocName(docnameid, docName, bchid) Values(@docid2, @szPCName, @bchid)
	END	

	SET @docid3=(ISNULL((Select top 1 docnameid From TDocName where CAST(docName AS varbinary(250))=CAST(@szReason AS varbinary(250)) AND docName=@szReason AND bchid=@bchid),0)) 
	if @docid3=0 begin
		SET @docid3=ISNULL((SELECT docHdrLastId FROM TDocPrefix WITH (UPDLOCK, HOLDLOCK) WHERE docid=28 AND bchid=@bchid)+1,0)
		IF @docid3=0 BEGIN SET @docid3=ISNULL((SELECT MAX(docnameid) FROM TDocName WITH (UPDLOCK, HOLDLOCK) WHERE bchid=@bchid),0)+1 END
		IF @docid3=0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;
		UPDATE TDocPrefix SET docHdrLastId=@docid3 WHERE docid=28 AND bchid=@bchid
		Insert TDocName(docnameid, docName, bchid) Values(@docid3, @szReason, @bchid)
	END	

    IF @bchid=9999 BEGIN
    
        set @Logid =(ISNULL((SELECT max(tmattlogid) from TTmAttLog WITH (UPDLOCK, HOLDLOCK) where bchid=@bchid),0))+1;
	    Insert  TTmAttLog(tmattlogid,tmattlogUserDocid,tmattlogTime,tmattLogType,tmattlogMACDocid,tmattlogPCNameDocid,tmattlogPunchType,tmattlogReasonDocid,bchid) 
					VALUES(@Logid,@docid,@tmattlogTime,@LogType,@docid1,@docid2,@tmattlogPunchType,@docid3,@bchid)

	END ELSE BEGIN

        Insert  TTmAttLog( tmattlogUserDocid,tmattlogTime,tmattLogType,tmattlogMACDocid,tmattlogPCNameDocid,tmattlogPunchType,tmattlogReasonDocid,bchid) 
					VALUES(@docid,@tmattlogTime,@LogType,@docid1,@docid2,@tmattlogPunchType,@docid3,@bchid)

    END
end

COMMIT TRANSACTION
select 0



     ]]></a>.Value

    ''' <summary>
    ''' Takes {0} to {7} as in szSQL_TimeAttLog, without the time-check flag. It rejects any log
    ''' time later than server time before resolving ids, and it has no latest-punch check, so every
    ''' accepted call inserts a row. An unknown name gets docHdrLastId + 1 from the type-28
    ''' TDocPrefix row of the branch. For example, 41 yields id 42, and the counter is then set to
    ''' 42. With no such row it takes MAX(docnameid) + 1 for the branch. The MAC, PC name and reason
    ''' lookups also compare as varbinary, so a match must be byte-for-byte rather than merely equal
    ''' under the collation.
    ''' </summary>
    Public Shared szSQL_TimeAttLogUserSet As String = <a><![CDATA[

declare @nDiff int
declare @szMAC nvarchar(250)
declare @szPCName nvarchar(250)
declare @docid1 int
declare @docid2 int
declare @docid3 int
declare @LogType int
declare @LastLogType int
declare @DoLog bit
declare @LastLogTime datetime
declare @UserName nvarchar(250)
declare @docid int
declare @tmattlogPunchType tinyint
declare @szReason nvarchar(250)
declare @bchid int
declare @docnameid int
declare @Logid int
declare @szTimeLog nvarchar(250)
declare @tmattlogTime datetime


select @UserName=N'{0}'
select @szMAC=N'{1}'
select @szPCName=N'{2}'
select @LogType={3}
select @tmattlogPunchType={4}
select @szReason=N'{5}'
select @bchid={6}
select @szTimeLog =N'{7}'

if(@szTimeLog = N'') begin
    set @tmattlogTime = getdate();
end else begin;
    set @tmattlogTime = @szTimeLog;
End;


--select @szMAC=N'rr'
--select @szPCName=N'tt'
--select @LogType=0

set @DoLog=0

begin transaction 

IF (@tmattlogTime>GETDATE()) BEGIN ROLLBACK TRANSACTION SELECT N'Time error cannot enter future date.' RETURN END

set @docid =(ISNULL((SELECT top 1 docnameid from TDocName where docName=@UserName and bchid=@bchid),0)) 
if @docid=0 begin
	SET @docid=ISNULL((SELECT docHdrLastId FROM TDocPrefix WITH (UPDLOCK, HOLDLOCK) WHERE docid=28 AND bchid=@bchid)+1,0)
    IF @docid=0 BEGIN SET @docid=ISNULL((SELECT MAX(docnameid) FROM TDocName WITH (UPDLOCK, HOLDLOCK) WHERE bchid=@bchid),0)+1 END
    IF @docid=0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;
    UPDATE TDocPrefix SET docHdrLastId=@docid WHERE docid=28 AND bchid=@bchid
	Insert TDocName(docnameid, docName, bchid) Values(@docid, @UserName, @bchid)
END




	SET @docid1=(ISNULL((Select top 1 docnameid From TDocName where CAST(docName AS varbinary(250))=CAST(@szMAC AS varbinary(250)) AND docName=@szMAC AND bchid=@bchid),0)) 
	if @docid1=0 begin
		SET @docid1=ISNULL((SELECT docHdrLastId FROM TDocPrefix WITH (UPDLOCK, HOLDLOCK) WHERE docid=28 AND bchid=@bchid)+1,0)
		IF @docid1=0 BEGIN SET @docid1=ISNULL((SELECT MAX(docnameid) FROM TDocName WITH (UPDLOCK, HOLDLOCK) WHERE bchid=@bchid),0)+1 END
		IF @docid1=0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;
		UPDATE TDocPrefix SET docHdrLastId=@docid1 WHERE docid=28 AND bchid=@bchid
		Insert TDocName(docnameid, docName, bchid) Values(@docid1, @szMAC, @bchid)
	END	

	SET @docid2=(ISNULL((Select top 1 docnameid From TDocName where CAST(docName AS varbinary(250))=CAST(@szPCName AS varbinary(250)) AND docName=@szPCName AND bchid=@bchid),0)) 
	if @docid2=0 begin
		SET @docid2=ISNULL((SELECT docHdrLastId FROM TDocPrefix WITH (UPDLOCK, HOLDLOCK) WHERE docid=28 AND bchid=@bchid)+1,0)
		IF @docid2=0 BEGIN SET @docid2=ISNULL((SELECT MAX(docnameid) FROM TDocName WITH (UPDLOCK, HOLDLOCK) WHERE bchid=@bchid),0)+1 END
		IF @docid2=0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;
		UPDATE TDocPrefix SET docHdrLastId=@docid2 WHERE docid=28 AND bchid=@bchid
		Insert TDocName(docnameid, docName, bchid) Values(@docid2, @szPCName, @bchid)
	END	

	SET @docid3=(ISNULL((Select top 1 docnameid From TDocName where CAST(docName AS varbinary(250))=CAST(@szReason AS varbinary(250)) AND docName=@szReason AND bchid=@bchid),0)) 
	if @docid3=0 begin
		SET @docid3=ISNULL((SELECT docHdrLastId FROM TDocPrefix WITH (UPDLOCK, HOLDLOCK) WHERE docid=28 AND bchid=@bchid)+1,0)
		IF @docid3=0 BEGIN SET @docid3=ISNULL((SELECT MAX(docnameid) FROM TDocName WITH (UPDLOCK, HOLDLOCK) WHERE bchid=@bchid),0)+1 END
		IF @docid3=0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;
		UPDATE TDocPrefix SET docHdrLastId=@docid3 WHERE docid=28 AND bchid=@bchid
		Insert TDocName(docnameid, docName, bchid) Values(@docid3, @szReason, @bchid)
	END	

    IF @bchid=9999 BEGIN
    
        set @Logid =(ISNULL((SELECT max(tmattlogid) from TTmAttLog WITH (UPDLOCK, HOLDLOCK) where bchid=@bchid),0))+1;
	    Insert  TTmAttLog(tmattlogid,tmattlogUserDocid,tmattlogTime,tmattLogType,tmattlogMACDocid,tmattlogPCNameDocid,tmattlogPunchType,tmattlogReasonDocid,bchid) 
					VALUES(@Logid,@docid,@tmattlogTime,@LogType,@docid1,@docid2,@tmattlogPunchType,@docid3,@bchid)

	END ELSE BEGIN

        Insert  TTmAttLog( tmattlogUserDocid,tmattlogTime,tmattLogType,tmattlogMACDocid,tmattlogPCNameDocid,tmattlogPunchType,tmattlogReasonDocid,bchid) 
					VALUES(@docid,@tmattlogTime,@LogType,@docid1,@docid2,@tmattlogPunchType,@docid3,@bchid)

    END


COMMIT TRANSACTION
select 0



     ]]></a>.Value

    ''' <summary>
    ''' Uses the same placeholders as szSQL_TimeAttLogUserSet but has no future-time check. The
    ''' latest type is read only from the user's punches on the calendar date of the new log time
    ''' and defaults to 0. A day must therefore start with log type 1, or the batch returns 'Please
    ''' Clock In First', and each later punch must differ from the latest one. For example, in at
    ''' 09:00, out at 18:00, then out again at 18:05 returns 'Already Clock Out'. For branch 9999,
    ''' tmattlogid is the branch's MAX + 1 read under an update lock; other branches leave it out of
    ''' the insert.
    ''' </summary>
    Public Shared szSQL_TimeAttLogForAxis As String = <a><![CDATA[

declare @nDiff int
declare @szMAC nvarchar(250)
declare @szPCName nvarchar(250)
declare @docid1 int
declare @docid2 int
declare @docid3 int
declare @LogType int
declare @LastLogType int
declare @DoLog bit
declare @LastLogTime datetime
declare @UserName nvarchar(250)
declare @docid int
declare @tmattlogPunchType tinyint
declare @szReason nvarchar(250)
declare @bchid int
declare @docnameid int
declare @Logid int
declare @szTimeLog nvarchar(250)
declare @tmattlogTime datetime


select @UserName=N'{0}'
select @szMAC=N'{1}'
select @szPCName=N'{2}'
select @LogType={3}
select @tmattlogPunchType={4}
select @szReason=N'{5}'
select @bchid={6}
select @szTimeLog =N'{7}'

if(@szTimeLog = N'') begin
    set @tmattlogTime = getdate();
end else begin;
    set @tmattlogTime = @szTimeLog;
End;



--select @szMAC=N'rr'
--select @szPCName=N'tt'
--select @LogType=0

set @DoLog=0

begin transaction 



set @docid =(ISNULL((SELECT top 1 docnameid from TDocName where docName=@UserName and bchid=@bchid),0)) 
if @docid=0 begin
	SET @docid=ISNULL((SELECT docHdrLastId FROM TDocPrefix WITH (UPDLOCK, HOLDLOCK) WHERE docid=28 AND bchid=@bchid)+1,0)
    IF @docid=0 BEGIN SET @docid=ISNULL((SELECT MAX(docnameid) FROM TDocName WITH (UPDLOCK, HOLDLOCK) WHERE bchid=@bchid),0)+1 END
    IF @docid=0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;
    UPDATE TDocPrefix SET docHdrLastId=@docid WHERE docid=28 AND bchid=@bchid
	Insert TDocName(docnameid, docName, bchid) Values(@docid, @UserName, @bchid)
END


Set @LastLogType=ISNULL((select top 1 tmattLogType from VTmAttLog where UserName=@UserName and Cast(tmattlogTime as Date)=Cast(@tmattlogTime as Date) and bchid=@bchid order by tmattlogTime desc),0)
IF @LastLogType=0 Begin
    if(@LogType=1) begin
		set @DoLog=1
	end else begin
		ROLLBACK TRANSACTION
		select 'Please Clock In First'
        return
	end
end else begin
    if(@LastLogType <> @LogType) begin
	    set @DoLog=1
	end else begin
		ROLLBACK TRANSACTION
		if(@LogType=1) begin
			select 'Already Clock In'
		end else begin
			select 'Already Clock Out'
		end
		return 
	end
end

if(@DoLog=1) begin

	SET @docid1=(ISNULL((Select top 1 docnameid From TDocName where CAST(docName AS varbinary(250))=CAST(@szMAC AS varbinary(250)) AND docName=@szMAC AND bchid=@bchid),0)) 
	if @docid1=0 begin
		SET @docid1=ISNULL((SELECT docHdrLastId FROM TDocPrefix WITH (UPDLOCK, HOLDLOCK) WHERE docid=28 AND bchid=@bchid)+1,0)
		IF @docid1=0 BEGIN SET @docid1=ISNULL((SELECT MAX(docnameid) FROM TDocName WITH (UPDLOCK, HOLDLOCK) WHERE bchid=@bchid),0)+1 END
		IF @docid1=0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;
		UPDATE TDocPrefix SET docHdrLastId=@docid1 WHERE docid=28 AND bchid=@bchid
		Insert TDocName(docnameid, docName, bchid) Values(@docid1, @szMAC, @bchid)
	END	

	SET @docid2=(ISNULL((Select top 1 docnameid From TDocName where CAST(docName AS varbinary(250))=CAST(@szPCName AS varbinary(250)) AND docName=@szPCName AND bchid=@bchid),0)) 
	if @docid2=0 begin
		SET @docid2=ISNULL((SELECT docHdrLastId FROM TDocPrefix WITH (UPDLOCK, HOLDLOCK) WHERE docid=28 AND bchid=@bchid)+1,0)
		IF @docid2=0 BEGIN SET @docid2=ISNULL((SELECT MAX(docnameid) FROM TDocName WITH (UPDLOCK, HOLDLOCK) WHERE bchid=@bchid),0)+1 END
		IF @docid2=0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;
		UPDATE TDocPrefix SET docHdrLastId=@docid2 WHERE docid=28 AND bchid=@bchid
		Insert TDocName(docnameid, docName, bchid) Values(@docid2, @szPCName, @bchid)
	END	

	SET @docid3=(ISNULL((Select top 1 docnameid From TDocName where CAST(docName AS varbinary(250))=CAST(@szReason AS varbinary(250)) AND docName=@szReason AND bchid=@bchid),0)) 
	if @docid3=0 begin
		SET @docid3=ISNULL((SELECT docHdrLastId FROM TDocPrefix WITH (UPDLOCK, HOLDLOCK) WHERE docid=28 AND bchid=@bchid)+1,0)
		IF @docid3=0 BEGIN SET @docid3=ISNULL((SELECT MAX(docnameid) FROM TDocName WITH (UPDLOCK, HOLDLOCK) WHERE bchid=@bchid),0)+1 END
		IF @docid3=0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;
		UPDATE TDocPrefix SET docHdrLastId=@docid3 WHERE docid=28 AND bchid=@bchid
		Insert TDocName(docnameid, docName, bchid) Values(@docid3, @szReason, @bchid)
	END	

    IF @bchid=9999 BEGIN
    
        set @Logid =(ISNULL((SELECT max(tmattlogid) from TTmAttLog WITH (UPDLOCK, HOLDLOCK) where bchid=@bchid),0))+1;
	    Insert  TTmAttLog(tmattlogid,tmattlogUserDocid,tmattlogTime,tmattLogType,tmattlogMACDocid,tmattlogPCNameDocid,tmattlogPunchType,tmattlogReasonDocid,bchid) 
					VALUES(@Logid,@docid,@tmattlogTime,@LogType,@docid1,@docid2,@tmattlogPunchType,@docid3,@bchid)

	END ELSE BEGIN

        Insert  TTmAttLog( tmattlogUserDocid,tmattlogTime,tmattLogType,tmattlogMACDocid,tmattlogPCNameDocid,tmattlogPunchType,tmattlogReasonDocid,bchid) 
					VALUES(@docid,@tmattlogTime,@LogType,@docid1,@docid2,@tmattlogPunchType,@docid3,@bchid)

    END
end

COMMIT TRANSACTION
select 0



     ]]></a>.Value
End Class
