-- Heng9.sql: the schema of the suite's database (orders, production, customers, warehouse, settings).
-- frmCreatDB runs it through osql on the database it has just created (osql -d heng9 -i Heng9.sql);
-- the starting rows follow in Heng9Data.sql. Batches are separated by GO lines.
-- Flags and states are int (the code compares and writes 0/1/2...); an ID that the code never inserts
-- is an IDENTITY primary key.

-- Orders
CREATE TABLE [dbo].[Mechanic] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FactureNo] nvarchar(50) NULL,
    [OldNum] nvarchar(50) NULL,
    [CustomNum] nvarchar(50) NULL,
    [HName] nvarchar(100) NULL,
    [HAreaID] int NULL,
    [Area] nvarchar(50) NULL,
    [DName] nvarchar(50) NULL,
    [PName] nvarchar(50) NULL,
    [PNameNo] nvarchar(50) NULL,
    [PSex] nvarchar(10) NULL,
    [PAge] nvarchar(20) NULL,
    [AcceptDate] datetime NULL,
    [InputDate] datetime NULL,
    [DeliverDate] datetime NULL,
    [TryDate] datetime NULL,
    [RealTryDate] datetime NULL,
    [FinishDate] datetime NULL,
    [CountDate] datetime NULL,
    [SendTime] datetime NULL,
    [CancelTime] datetime NULL,
    [Finished] int NULL DEFAULT 0,
    [TryState] int NULL DEFAULT 0,
    [NeedSend] int NULL DEFAULT 0,
    [IsCancel] int NULL DEFAULT 0,
    [IsFree] int NULL DEFAULT 0,
    [IsVip] int NULL DEFAULT 0,
    [IsOld] int NULL DEFAULT 0,
    [IsPersonal] int NULL DEFAULT 0,
    [Priced] money NULL,
    [Sub] money NULL,
    [RPrice] money NULL,
    [Num] decimal(18, 4) NULL,
    [WasteNum] int NULL,
    [DoctorTimes] int NULL,
    [CPayKind] nvarchar(50) NULL,
    [BoxNo] nvarchar(50) NULL,
    [BoxColor] nvarchar(50) NULL,
    [FontColor] nvarchar(50) NULL,
    [Material] nvarchar(100) NULL,
    [MQuality] nvarchar(50) NULL,
    [ProKind] nvarchar(50) NULL,
    [ReDoKind] int NULL,
    [ReDoProcedure] nvarchar(100) NULL,
    [ProductFinish] int NULL DEFAULT 0,
    [SendMan] nvarchar(50) NULL,
    [Instruction] nvarchar(max) NULL,
    [Remark] nvarchar(1000) NULL
)
GO

CREATE TABLE [dbo].[MDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [ToothKind] nvarchar(100) NULL,
    [TPosition] int NULL,
    [Color] nvarchar(50) NULL,
    [Material] nvarchar(100) NULL,
    [Price] money NULL,
    [RPrice] money NULL,
    [IsCard] int NULL DEFAULT 0,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[MAnnex] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [Annex] nvarchar(100) NULL,
    [Num] int NULL
)
GO

CREATE TABLE [dbo].[BInMaterial] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [ProName] nvarchar(100) NULL,
    [MName] nvarchar(100) NULL,
    [MCount] decimal(18, 4) NULL,
    [LCount] decimal(18, 4) NULL,
    [MSub] money NULL,
    [inputDate] datetime NULL
)
GO

CREATE TABLE [dbo].[PriceList] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [PayKind] int NULL,
    [Money] money NULL,
    [MDate] datetime NULL
)
GO

CREATE TABLE [dbo].[BookingInLog] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [FactureNo] nvarchar(50) NULL,
    [EName] nvarchar(50) NULL,
    [WorkTime] datetime NULL,
    [WorkContent] nvarchar(500) NULL,
    [Content] nvarchar(1000) NULL,
    [ChageReason] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[MPicture] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [FNO] nvarchar(50) NULL,
    [Kind] int NULL,
    [IsPicture] int NULL,
    [MDate] datetime NULL,
    [MInfo] nvarchar(500) NULL,
    [MPic] image NULL
)
GO

CREATE TABLE [dbo].[OrderAttachment] (
    [Id] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OrderId] int NULL,
    [DataType] int NULL,
    [Data] image NULL
)
GO

CREATE TABLE [dbo].[Color] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Code] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[BridgeAndLost] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [ProName] nvarchar(100) NULL,
    [Kind] int NULL,
    [Start] int NULL,
    [PosEnd] int NULL,
    [Num] int NULL
)
GO

CREATE TABLE [dbo].[CertificateMaterial] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [Product] nvarchar(100) NULL,
    [Material] nvarchar(100) NULL,
    [Color] nvarchar(50) NULL,
    [Provider] nvarchar(100) NULL,
    [Barcode] nvarchar(100) NULL,
    [CNum1] nvarchar(100) NULL,
    [CNum2] nvarchar(100) NULL,
    [MCount] decimal(18, 4) NULL,
    [Dept] nvarchar(50) NULL,
    [Operator] nvarchar(50) NULL,
    [OTime] datetime NULL
)
GO

CREATE TABLE [dbo].[MaterialSet] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NULL,
    [Type] nvarchar(100) NULL,
    [Producer] nvarchar(100) NULL,
    [LotNO1] nvarchar(100) NULL,
    [LotNO2] nvarchar(100) NULL,
    [IsMetal] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[MaterialSet_Product] (
    [MID] int NULL,
    [PID] int NULL
)
GO

CREATE TABLE [dbo].[MTryShelf] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [SendPerson] nvarchar(50) NULL,
    [SendTime] datetime NULL,
    [BackTime] datetime NULL,
    [IsRemind] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[MTryBackState] (
    [MID] int NULL,
    [Dept] nvarchar(50) NULL,
    [State] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[TryMechanic] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FactureNo] nvarchar(50) NULL,
    [HName] nvarchar(100) NULL,
    [Area] nvarchar(50) NULL,
    [DName] nvarchar(50) NULL,
    [PName] nvarchar(50) NULL,
    [PSex] nvarchar(10) NULL,
    [PAge] nvarchar(20) NULL,
    [AcceptDate] datetime NULL,
    [DeliverDate] datetime NULL,
    [TryDate] datetime NULL,
    [FinishDate] datetime NULL,
    [SendTime] datetime NULL,
    [TryState] int NULL DEFAULT 0,
    [IsFree] int NULL DEFAULT 0,
    [Priced] money NULL,
    [Sub] money NULL,
    [BoxNo] nvarchar(50) NULL,
    [BoxColor] nvarchar(50) NULL,
    [CustomNum] nvarchar(50) NULL,
    [MQuality] nvarchar(50) NULL,
    [ProKind] nvarchar(50) NULL,
    [ReDoKind] int NULL,
    [Enclosed] nvarchar(500) NULL,
    [DefEnclosed] nvarchar(500) NULL,
    [Remark] nvarchar(1000) NULL
)
GO

CREATE TABLE [dbo].[TryMDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [ToothKind] nvarchar(100) NULL,
    [TPosition] nvarchar(100) NULL,
    [Color] nvarchar(50) NULL,
    [Material] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[orders] (
    [Orderid] int NULL
)
GO

CREATE TABLE [dbo].[Appbehavior] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Appfactureid] int NULL,
    [Behavior] nvarchar(500) NULL,
    [State] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[MCDInsert] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [HospitalName] nvarchar(100) NULL
)
GO

-- Rework / outer redo
CREATE TABLE [dbo].[MReason] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [OReasonID] int NULL,
    [Reason] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[ReDoPos] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [Pos] nvarchar(20) NULL
)
GO

CREATE TABLE [dbo].[ReasonPerson] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [RDMID] int NULL,
    [EName] nvarchar(50) NULL,
    [Dept] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[RedoDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [NextDept] nvarchar(50) NULL,
    [IsDReason] int NULL DEFAULT 0,
    [IsEReason] int NULL DEFAULT 0,
    [IsOk] int NULL DEFAULT 0,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[ReDom] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [Finished] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[InterOuterReason] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Reason] nvarchar(200) NULL,
    [ReasonKind] nvarchar(20) NULL,
    [ReasonDept] nvarchar(50) NULL,
    [IsExit] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[ReasonClass] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ReasonClass] nvarchar(100) NULL,
    [Remark] nvarchar(500) NULL,
    [IsDelete] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[ReasonReDo] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ClassID] int NULL,
    [Reason] nvarchar(200) NULL,
    [out] int NULL DEFAULT 0,
    [inter] int NULL DEFAULT 0,
    [Remark] nvarchar(500) NULL,
    [IsDelete] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[ReasonProcedure] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ReasonID] int NULL,
    [ProcedureID] int NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[OutReDo] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OldMID] int NULL,
    [NewMID] int NULL,
    [Kind] int NULL,
    [Doctor] int NULL DEFAULT 0,
    [SaleMan] int NULL DEFAULT 0,
    [Worker] int NULL DEFAULT 0,
    [Original] int NULL DEFAULT 0,
    [Concession] int NULL DEFAULT 0,
    [NoFault] int NULL DEFAULT 0,
    [OperatorID] int NULL,
    [OTime] datetime NULL
)
GO

CREATE TABLE [dbo].[OutReDoProduct] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OutReDoID] int NULL,
    [ProductID] int NULL,
    [Color] nvarchar(50) NULL,
    [Num] int NULL,
    [Up] nvarchar(50) NULL,
    [Down] nvarchar(50) NULL,
    [Pos1] nvarchar(50) NULL,
    [Pos2] nvarchar(50) NULL,
    [Pos3] nvarchar(50) NULL,
    [Pos4] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[OutReDoReason] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OutReDoID] int NULL,
    [ReasonID] int NULL,
    [Kind] int NULL,
    [DeptID] int NULL,
    [Dept] nvarchar(50) NULL,
    [EID] int NULL,
    [Employ] nvarchar(50) NULL,
    [ProcedureID] int NULL,
    [ProcedureName] nvarchar(100) NULL
)
GO

-- Production process, departments, inner redo, ask/delay
CREATE TABLE [dbo].[MProcedure] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [DProcedure] nvarchar(100) NULL,
    [DName] nvarchar(50) NULL,
    [EName] nvarchar(50) NULL,
    [OName] nvarchar(50) NULL,
    [Accepter] nvarchar(50) NULL,
    [Assessor] nvarchar(50) NULL,
    [STime] datetime NULL,
    [FTime] datetime NULL,
    [ETime] datetime NULL,
    [OTime] datetime NULL,
    [PTime] datetime NULL,
    [IsFinished] int NULL DEFAULT 0,
    [IsRedo] int NULL DEFAULT 0,
    [isAgain] int NULL DEFAULT 0,
    [UpOrDown] int NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[MDDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [MDID] int NULL,
    [mpid] int NULL,
    [PID] int NULL,
    [NewDID] int NULL,
    [Dept] nvarchar(50) NULL,
    [EID] int NULL,
    [EName] nvarchar(50) NULL,
    [EProcedure] nvarchar(100) NULL,
    [ProName] nvarchar(100) NULL,
    [PCount] decimal(18, 4) NULL,
    [epcount] decimal(18, 4) NULL,
    [TeethCount] int NULL,
    [IntB] decimal(18, 4) NULL,
    [IntBase] decimal(18, 4) NULL,
    [IntF] decimal(18, 4) NULL,
    [IntLost] decimal(18, 4) NULL,
    [DoTime] datetime NULL,
    [DComputerName] nvarchar(100) NULL,
    [DSoftUserName] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[TempMDDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [MDID] int NULL,
    [mpid] int NULL,
    [PID] int NULL,
    [NewDID] int NULL,
    [Dept] nvarchar(50) NULL,
    [EID] int NULL,
    [EName] nvarchar(50) NULL,
    [EProcedure] nvarchar(100) NULL,
    [ProName] nvarchar(100) NULL,
    [PCount] decimal(18, 4) NULL,
    [epcount] decimal(18, 4) NULL,
    [TeethCount] int NULL,
    [IntB] decimal(18, 4) NULL,
    [IntBase] decimal(18, 4) NULL,
    [IntF] decimal(18, 4) NULL,
    [IntLost] decimal(18, 4) NULL,
    [DoTime] datetime NULL,
    [DComputerName] nvarchar(100) NULL,
    [DSoftUserName] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[MDDPosition] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [MDDID] int NULL,
    [TPosition] int NULL
)
GO

CREATE TABLE [dbo].[mfacandmodelnum] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [MPID] int NULL,
    [PID] int NULL,
    [NewDID] int NULL,
    [EID] int NULL,
    [Kind] int NULL,
    [Num] decimal(18, 4) NULL,
    [Num1] decimal(18, 4) NULL,
    [Dotime] datetime NULL
)
GO

CREATE TABLE [dbo].[MPRecord] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MPID] int NULL,
    [EName] nvarchar(50) NULL,
    [FTime] datetime NULL,
    [IsFinished] int NULL DEFAULT 0,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[MPRecordReason] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MPID] int NULL,
    [Reason] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[MprocedureErrLog] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FactureNo] nvarchar(50) NULL,
    [Operson] nvarchar(50) NULL,
    [OTime] datetime NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[Dept] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NULL,
    [FName] nvarchar(100) NULL,
    [Dorder] int NULL,
    [IsExist] int NULL DEFAULT 0,
    [IsModle] int NULL DEFAULT 0,
    [ISQC] int NULL DEFAULT 0,
    [AcceptDays] int NULL,
    [AcceptTime] nvarchar(20) NULL,
    [EndDays] int NULL,
    [EndTime] nvarchar(20) NULL,
    [Days] int NULL,
    [Hours] int NULL,
    [Mins] int NULL,
    [RemindDays] int NULL,
    [Remark] nvarchar(500) NULL,
    [PlanPercent] decimal(18, 4) NULL
)
GO

CREATE TABLE [dbo].[NewDept] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DName] nvarchar(100) NULL,
    [IsExist] int NULL DEFAULT 0,
    [IsSalesMan] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[NewDeptProcedure] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [NewDID] int NULL,
    [PID] int NULL,
    [NDName] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[DeptProcedureChange] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [NewDID] int NULL,
    [PID] int NULL,
    [OperateTime] datetime NULL,
    [OperatePerson] nvarchar(50) NULL,
    [Type] int NULL
)
GO

CREATE TABLE [dbo].[DProduct] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DID] int NULL,
    [PName] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[DeptToothProduce] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Product] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[ProMiddleTemp] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [ComeDeptID] int NULL,
    [ComeEID] int NULL,
    [ComeTime] datetime NULL,
    [GetDeptID] int NULL
)
GO

CREATE TABLE [dbo].[ProMiddleData] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Mid] int NULL,
    [ComeDeptID] int NULL,
    [ComeEID] int NULL,
    [ComeTime] datetime NULL,
    [GetDeptID] int NULL,
    [GetEID] int NULL,
    [GetTime] datetime NULL
)
GO

CREATE TABLE [dbo].[Disinfect] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [MPID] int NULL,
    [Dept] nvarchar(50) NULL,
    [ECode] nvarchar(50) NULL,
    [EName] nvarchar(50) NULL,
    [STime] datetime NULL,
    [ETime] datetime NULL,
    [OperateKind] int NULL
)
GO

CREATE TABLE [dbo].[Internalredo] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OrderID] int NULL,
    [RedoContent] nvarchar(1000) NULL,
    [RedoTime] datetime NULL
)
GO

CREATE TABLE [dbo].[InternalRedoDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InternalRedoID] int NULL,
    [ProcessID] int NULL,
    [ProcessName] nvarchar(100) NULL,
    [DepartmentName] nvarchar(100) NULL,
    [EmployeeName] nvarchar(50) NULL,
    [ProcessCount] int NULL,
    [TeethCount] int NULL,
    [TeethName] nvarchar(100) NULL,
    [Up] int NULL DEFAULT 0,
    [Down] int NULL DEFAULT 0,
    [UpOrDown] int NULL,
    [IsRedo] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[InternalRedoproduct] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InternalRedoID] int NULL,
    [OrderDetailID] int NULL,
    [TeethName] nvarchar(100) NULL,
    [TeethPosition] int NULL
)
GO

CREATE TABLE [dbo].[InternalredoReason] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InternalRedoID] int NULL,
    [ReasonID] int NULL,
    [Reason] nvarchar(500) NULL,
    [DepartmentName] nvarchar(100) NULL,
    [ReasonPerson] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[AskQues] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [ComeProcedureID] int NULL,
    [AcceptEID] int NULL,
    [AcceptTime] datetime NULL,
    [AQState] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[AskQuesContent] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [KindID] int NULL,
    [Content] nvarchar(1000) NULL
)
GO

CREATE TABLE [dbo].[AskQuesDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ADID] int NULL,
    [QuesID] int NULL,
    [AnserID] int NULL,
    [AnserEID] int NULL,
    [AnserTime] datetime NULL
)
GO

CREATE TABLE [dbo].[AskQuesKind] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [AQKindName] nvarchar(100) NULL,
    [State] int NULL DEFAULT 0,
    [IsDelete] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[toothcountchange] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [FactureNo] nvarchar(50) NULL,
    [toothkind] nvarchar(100) NULL,
    [kind] int NULL,
    [toothcount] int NULL,
    [dotcount] decimal(18, 4) NULL,
    [TProcedure] nvarchar(100) NULL,
    [TRemark] nvarchar(500) NULL,
    [OperatorID] int NULL,
    [WorkerID] int NULL,
    [OperatDate] datetime NULL
)
GO

-- Quality control
CREATE TABLE [dbo].[StanderCheck] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [MPID] int NULL,
    [CheckKind] nvarchar(50) NULL,
    [StepKind] int NULL DEFAULT 0,
    [CheckProcedure] nvarchar(100) NULL,
    [CheckProcedureDept] nvarchar(50) NULL,
    [CheckPerson] nvarchar(50) NULL,
    [OperatPerson] nvarchar(50) NULL,
    [OperatTime] datetime NULL,
    [StanderKindContentID] int NULL,
    [Content] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[StanderCheckdetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [StanderCheckID] int NULL,
    [StanderKindContentID] int NULL,
    [StanderResult] nvarchar(100) NULL,
    [Content] int NULL DEFAULT 0,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[StanderKind] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[StanderKindContent] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [KindID] int NULL,
    [Dept] nvarchar(50) NULL,
    [FirstKind] nvarchar(100) NULL,
    [SecKind] nvarchar(100) NULL,
    [Content] nvarchar(1000) NULL,
    [QCYear] nvarchar(20) NULL,
    [Result] nvarchar(100) NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[StanderProduct] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [KindID] int NULL,
    [ProductID] int NULL,
    [Name] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[TB_IncomingQC] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [QCtime] datetime NULL,
    [QCResult] int NULL,
    [OperatorID] int NULL,
    [IsUpdate] int NULL DEFAULT 0,
    [FirstInputID] int NULL
)
GO

CREATE TABLE [dbo].[TB_IncomingQCDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [INQCID] int NULL,
    [QCContent] int NULL,
    [IsQualified] int NULL DEFAULT 0
)
GO

-- Customers, products, prices
CREATE TABLE [dbo].[Hospital] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NULL,
    [NameCode] nvarchar(50) NULL,
    [NameJP] nvarchar(100) NULL,
    [Area] nvarchar(50) NULL,
    [AreaCode] nvarchar(50) NULL,
    [Province] nvarchar(50) NULL,
    [City] nvarchar(50) NULL,
    [County] nvarchar(50) NULL,
    [HCountry] nvarchar(50) NULL,
    [Address] nvarchar(200) NULL,
    [Tel] nvarchar(50) NULL,
    [Fax] nvarchar(50) NULL,
    [WebSite] nvarchar(100) NULL,
    [WeChat] nvarchar(100) NULL,
    [Salesman] nvarchar(50) NULL,
    [Agent] nvarchar(100) NULL,
    [CusKind] nvarchar(50) NULL,
    [BelongsType] nvarchar(50) NULL,
    [BusinessLevel] nvarchar(50) NULL,
    [ActiveLevel] nvarchar(50) NULL,
    [CompanyType] nvarchar(50) NULL,
    [CompanyScale] int NULL,
    [PayKind] nvarchar(50) NULL,
    [HSKind] int NULL,
    [LimitDay] int NULL,
    [LimitMoney] money NULL,
    [RateCount] decimal(18, 4) NULL,
    [RateMoney] money NULL,
    [DeductPercent] decimal(18, 4) NULL,
    [LostPercent] decimal(18, 4) NULL,
    [Frequency] int NULL,
    [IsExist] int NULL DEFAULT 0,
    [IsVip] int NULL DEFAULT 0,
    [Entrytime] datetime NULL,
    [Remark] nvarchar(1000) NULL
)
GO

CREATE TABLE [dbo].[Doctor] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [HID] int NULL,
    [Name] nvarchar(50) NULL,
    [Sex] nvarchar(10) NULL,
    [Phone] nvarchar(50) NULL,
    [Mobile] nvarchar(50) NULL,
    [QQ] nvarchar(50) NULL,
    [MicroLetter] nvarchar(100) NULL,
    [ActivityHabits] nvarchar(500) NULL,
    [IsMainPerson] int NULL DEFAULT 0,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[DefArea] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [guid] nvarchar(50) NULL,
    [Province] nvarchar(50) NULL,
    [City] nvarchar(50) NULL,
    [District] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[AreaDef] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [AreaCode] nvarchar(50) NULL,
    [AreaName] nvarchar(100) NULL,
    [TimeLongth] datetime NULL,
    [DefTime] datetime NULL,
    [IsDelete] int NULL DEFAULT 0,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[CountryP] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CName] nvarchar(50) NULL,
    [PName] nvarchar(100) NULL,
    [FName] nvarchar(200) NULL
)
GO

CREATE TABLE [dbo].[Blacklist] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [HName] nvarchar(100) NULL,
    [State] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[bank] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [HName] nvarchar(100) NULL,
    [isMan] int NULL DEFAULT 0,
    [HCredit] money NULL,
    [ECredit] money NULL,
    [MSub] money NULL,
    [GID] int NULL
)
GO

CREATE TABLE [dbo].[Product] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NULL,
    [OtherName] nvarchar(100) NULL,
    [NameJP] nvarchar(100) NULL,
    [NetCode] nvarchar(50) NULL,
    [Kind] nvarchar(100) NULL,
    [KindID] int NULL,
    [BigKind] nvarchar(100) NULL,
    [BigDept] nvarchar(100) NULL,
    [ShortKind] nvarchar(50) NULL,
    [Type] nvarchar(50) NULL,
    [Material] nvarchar(100) NULL,
    [Price] money NULL,
    [ProRegNum] nvarchar(100) NULL,
    [LastYear] int NULL,
    [Frequency] int NULL,
    [IsFreeP] int NULL DEFAULT 0,
    [IsInvalid] int NULL DEFAULT 0,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[PValue] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [HID] int NULL,
    [PID] int NULL,
    [PName] nvarchar(100) NULL,
    [POtherName] nvarchar(100) NULL,
    [Type] nvarchar(50) NULL,
    [Price] money NULL,
    [RPrice] money NULL,
    [IsCard] int NULL DEFAULT 0,
    [IsMaterial] int NULL DEFAULT 0,
    [MinNum] int NULL,
    [minPrice] money NULL,
    [minRNum] int NULL,
    [minRPrice] money NULL,
    [MaxNum] int NULL,
    [maxPrice] money NULL,
    [maxRNum] int NULL,
    [maxRPrice] money NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[HospitalPriceRange] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Hid] int NULL,
    [PName] nvarchar(100) NULL,
    [SNum] int NULL,
    [ENum] int NULL,
    [Price] money NULL
)
GO

CREATE TABLE [dbo].[FirstKind] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FirstKindName] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[SecondKind] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FirstKindID] int NULL,
    [KindName] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[ProductNotCard] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [HID] int NULL,
    [PID] int NULL,
    [IsNotCard] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[ProductNotCardLog] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [HID] int NULL,
    [PID] int NULL,
    [IsNotCard] int NULL DEFAULT 0,
    [OperatePerson] nvarchar(50) NULL,
    [OperateTime] datetime NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[DataDictionary] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DataKind] nvarchar(50) NULL,
    [DataRemark] nvarchar(200) NULL
)
GO

CREATE TABLE [dbo].[OperatLog] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [HID] int NULL,
    [Kind] nvarchar(50) NULL,
    [InterFace] nvarchar(100) NULL,
    [Content] nvarchar(1000) NULL,
    [EName] nvarchar(50) NULL,
    [Dept] nvarchar(50) NULL,
    [OTime] datetime NULL
)
GO

CREATE TABLE [dbo].[StandardName] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ProductID] int NULL,
    [StandardName] nvarchar(200) NULL,
    [IsSupport] int NULL DEFAULT 0
)
GO

-- Shipping, billing, vouchers
CREATE TABLE [dbo].[SendInfo] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [sendnum] nvarchar(50) NULL,
    [SendKind] int NULL DEFAULT 0,
    [CustomName] nvarchar(100) NULL,
    [Delivercom] nvarchar(100) NULL,
    [DeliveryNum] nvarchar(100) NULL,
    [aim] nvarchar(200) NULL,
    [comment] nvarchar(500) NULL,
    [days] int NULL,
    [feight] money NULL,
    [Weight] decimal(18, 4) NULL,
    [Accepttime] datetime NULL,
    [ETime] datetime NULL,
    [IsSend] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[SendDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [SIID] int NULL,
    [MID] int NULL
)
GO

CREATE TABLE [dbo].[SendCheck] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [SendNo] nvarchar(50) NULL,
    [SendDate] datetime NULL,
    [SendPerson] nvarchar(50) NULL,
    [CheckDate] datetime NULL,
    [CheckPerson] nvarchar(50) NULL,
    [CheckState] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[SendCheckDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [SCID] int NULL,
    [MID] int NULL,
    [Money] money NULL,
    [CMoney] money NULL,
    [IsDiscount] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[sendmonthcheck] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [company] nvarchar(100) NULL,
    [IsSalesMan] int NULL DEFAULT 0,
    [payState] int NULL DEFAULT 0,
    [sumMoney] money NULL,
    [SumPMoney] money NULL
)
GO

CREATE TABLE [dbo].[sendmonthcheckdetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [SMCID] int NULL,
    [mid] int NULL
)
GO

CREATE TABLE [dbo].[Voucher] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [VNumber] nvarchar(50) NULL,
    [SumMoney] money NULL,
    [Operator] nvarchar(50) NULL,
    [OTime] datetime NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[VoucherDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [VID] int NULL,
    [MID] int NULL,
    [Price] money NULL,
    [SalesMan] nvarchar(50) NULL
)
GO

-- Outsourced work
CREATE TABLE [dbo].[OutWorkCompany] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CompanyName] nvarchar(100) NULL,
    [IsDelete] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[OutWorkCompanyPro] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CompanyID] int NULL,
    [ProID] int NULL,
    [Price] money NULL,
    [DaysNum] int NULL
)
GO

CREATE TABLE [dbo].[OutWorkHalfPro] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [HalfPro] nvarchar(100) NULL,
    [Price] money NULL,
    [Remark] nvarchar(500) NULL,
    [IsDelete] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[OutWorkHalfAndPro] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [HalfProID] int NULL,
    [ProID] int NULL
)
GO

CREATE TABLE [dbo].[OutWorkSend] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MID] int NULL,
    [CompanyID] int NULL,
    [OutDate] datetime NULL,
    [OutOperateId] int NULL,
    [PlanDate] datetime NULL,
    [BackDate] datetime NULL,
    [BackOperateId] int NULL,
    [SumPrice] money NULL,
    [Finished] int NULL DEFAULT 0,
    [IsComplete] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[OutWorkSendDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OutWorkSendID] int NULL,
    [ProKind] int NULL,
    [ProID] int NULL,
    [ProNum] int NULL,
    [Price] money NULL,
    [ProPosA] int NULL,
    [ProPosB] int NULL,
    [ProPosC] int NULL,
    [ProPosD] int NULL,
    [ProPosUp] int NULL,
    [ProPosDown] int NULL
)
GO

-- Users, employees, salary, reminders, log
CREATE TABLE [dbo].[Users] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [UName] nvarchar(50) NULL,
    [UPass] nvarchar(50) NULL,
    [PID] int NULL,
    [UPurview] nvarchar(200) NULL
)
GO

CREATE TABLE [dbo].[Employ] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(50) NULL,
    [OtherName] nvarchar(50) NULL,
    [Sex] nvarchar(10) NULL,
    [Birth] datetime NULL,
    [IDCard] nvarchar(50) NULL,
    [Phone] nvarchar(50) NULL,
    [Dept] nvarchar(50) NULL,
    [BigDept] nvarchar(50) NULL,
    [Worked] nvarchar(20) NULL,
    [StartTime] datetime NULL,
    [CEndTime] datetime NULL,
    [GraduateDate] datetime NULL,
    [HealthCardTime] datetime NULL,
    [IsGathering] int NULL DEFAULT 0,
    [IsManager] int NULL DEFAULT 0,
    [WorkKindID] int NULL,
    [WorkDot] decimal(18, 4) NULL,
    [Base] money NULL,
    [Nation] nvarchar(20) NULL,
    [School] nvarchar(100) NULL,
    [Education] nvarchar(20) NULL,
    [HomePhone] nvarchar(50) NULL,
    [QQ] nvarchar(50) NULL,
    [MSN] nvarchar(100) NULL,
    [EMail] nvarchar(100) NULL,
    [Address] nvarchar(200) NULL,
    [NowAddress] nvarchar(200) NULL,
    [Remark] nvarchar(500) NULL,
    [Resume] nvarchar(2000) NULL,
    [Family] nvarchar(1000) NULL,
    [ArriveTime] datetime NULL,
    [LeaveTime] datetime NULL
)
GO

CREATE TABLE [dbo].[Duty] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [EID] int NULL,
    [DutyName] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[EmployProduce] (
    [id] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [EID] int NULL,
    [PID] int NULL,
    [Produce] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[EmployWorkType] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [WorkName] nvarchar(100) NULL,
    [Factor] decimal(18, 4) NULL
)
GO

CREATE TABLE [dbo].[employwork] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Dept] nvarchar(50) NULL,
    [Employ] nvarchar(50) NULL,
    [Product] nvarchar(100) NULL,
    [EID] int NULL,
    [PID] int NULL,
    [IsModle] int NULL DEFAULT 0,
    [ToothCount] decimal(18, 4) NULL,
    [IntF] decimal(18, 4) NULL,
    [IntB] decimal(18, 4) NULL,
    [IntBase] decimal(18, 4) NULL,
    [IntLost] decimal(18, 4) NULL,
    [EWDate] datetime NULL,
    [IsSettlement] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[EmploySalary] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [EID] int NULL,
    [Factor] decimal(18, 4) NULL,
    [AllDot] decimal(18, 4) NULL,
    [BaseDot] decimal(18, 4) NULL,
    [BaseSalary] money NULL,
    [ExMoney] money NULL,
    [RPMoney] money NULL,
    [AdjustMent] money NULL,
    [AllSumMoney] money NULL,
    [ComputerPerson] nvarchar(50) NULL,
    [ComputerTime] datetime NULL,
    [IssuePerson] nvarchar(50) NULL,
    [IssueTime] datetime NULL,
    [StartTime] datetime NULL,
    [EndTime] datetime NULL,
    [Type] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[EmployProcessProductDot] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [EPID] int NULL,
    [ProductID] int NULL,
    [Dot] decimal(18, 4) NULL
)
GO

CREATE TABLE [dbo].[processproductdot] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PID] int NULL,
    [ProductID] int NULL,
    [Dot] decimal(18, 4) NULL,
    [FDot] decimal(18, 4) NULL,
    [BDot] decimal(18, 4) NULL,
    [BasicDot] decimal(18, 4) NULL,
    [LostDot] decimal(18, 4) NULL,
    [Standard] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[RAPDef] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Items] nvarchar(200) NULL,
    [price] money NULL
)
GO

CREATE TABLE [dbo].[RAPRecord] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [EID] int NULL,
    [EName] nvarchar(50) NULL,
    [Dept] nvarchar(50) NULL,
    [Items] nvarchar(200) NULL,
    [Price] money NULL,
    [Notifier] nvarchar(50) NULL,
    [Operator] nvarchar(50) NULL,
    [OrderTime] datetime NULL,
    [OTime] datetime NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[BigRemind] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [EID] int NULL,
    [RTime] datetime NULL,
    [Content] nvarchar(1000) NULL,
    [Operator] nvarchar(50) NULL,
    [OperateTime] datetime NULL,
    [AcceptMan] nvarchar(50) NULL,
    [AcceptTime] datetime NULL,
    [IsRemind] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[Log] (
    [id] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Pid] int NULL,
    [ComputerName] nvarchar(100) NULL,
    [Version] nvarchar(50) NULL,
    [Start] datetime NULL,
    [CEnd] datetime NULL
)
GO

-- Warehouse / materials / waste
CREATE TABLE [dbo].[PJ] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NULL,
    [Type] nvarchar(100) NULL,
    [Kind] nvarchar(100) NULL,
    [Kindid] int NULL,
    [Symbol] nvarchar(50) NULL,
    [symbols] nvarchar(50) NULL,
    [Spell] nvarchar(100) NULL,
    [Unit] nvarchar(20) NULL,
    [Price] money NULL,
    [Num] decimal(18, 4) NULL,
    [ANum] decimal(18, 4) NULL,
    [TopNum] decimal(18, 4) NULL,
    [BuyCycle] int NULL,
    [PArea] nvarchar(100) NULL,
    [RegisterNo] nvarchar(100) NULL,
    [DefTime] datetime NULL,
    [IsMaterial] int NULL DEFAULT 0,
    [IsDelete] int NULL DEFAULT 0,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[PJKinds] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[BDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [BID] int NULL,
    [PJID] int NULL,
    [Name] nvarchar(100) NULL,
    [Type] nvarchar(100) NULL,
    [Unit] nvarchar(20) NULL,
    [UnitID] int NULL,
    [Num] decimal(18, 4) NULL,
    [CurrentNum] decimal(18, 4) NULL,
    [Price] money NULL,
    [Sub] money NULL,
    [Barcode] nvarchar(100) NULL,
    [PostilNumber] nvarchar(100) NULL,
    [ApprovePostilNumber] nvarchar(100) NULL,
    [Producer] nvarchar(100) NULL,
    [EndUseDateTime] datetime NULL,
    [InputRemark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[Detail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [SID] int NULL,
    [BID] int NULL,
    [PJID] int NULL,
    [Name] nvarchar(100) NULL,
    [Type] nvarchar(100) NULL,
    [Unit] nvarchar(20) NULL,
    [UnitID] int NULL,
    [Num] decimal(18, 4) NULL,
    [Price] money NULL,
    [RealPrice] money NULL,
    [OneSum] money NULL,
    [PayPercent] decimal(18, 4) NULL,
    [ProductNum] nvarchar(50) NULL,
    [ProCoder] nvarchar(50) NULL,
    [Kind] int NULL,
    [ApplyPerson] nvarchar(50) NULL,
    [Barcode] nvarchar(100) NULL,
    [Producer] nvarchar(100) NULL,
    [PostilNumber] nvarchar(100) NULL,
    [EndUseDateTime] datetime NULL,
    [InputRemark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[Buy] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [BillNo] nvarchar(50) NULL,
    [Invoice] nvarchar(50) NULL,
    [BDate] datetime NULL,
    [EName] nvarchar(50) NULL,
    [PName] nvarchar(100) NULL,
    [WareName] nvarchar(100) NULL,
    [WareType] nvarchar(100) NULL,
    [Unit] nvarchar(20) NULL,
    [Num] decimal(18, 4) NULL,
    [Price] money NULL,
    [Sub] money NULL,
    [BuyKind] nvarchar(50) NULL,
    [Priced] money NULL,
    [Remark] nvarchar(500) NULL,
    [ProviderRemark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[Sale] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [BillNo] nvarchar(50) NULL,
    [Invoice] nvarchar(50) NULL,
    [SDate] datetime NULL,
    [CName] nvarchar(100) NULL,
    [Person] nvarchar(50) NULL,
    [EName] nvarchar(50) NULL,
    [WHID] int NULL,
    [Sub] money NULL,
    [Priced] money NULL,
    [IsSell] int NULL DEFAULT 0,
    [OTime] datetime NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[NeedBooking] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PJID] int NULL,
    [UnitID] int NULL,
    [PName] nvarchar(100) NULL,
    [WareName] nvarchar(100) NULL,
    [WareType] nvarchar(100) NULL,
    [Num] decimal(18, 4) NULL,
    [RealNum] decimal(18, 4) NULL,
    [Person] nvarchar(50) NULL,
    [Phone] nvarchar(50) NULL,
    [BDate] datetime NULL,
    [Saled] int NULL DEFAULT 0,
    [AppNum] decimal(18, 4) NULL,
    [RDate] datetime NULL,
    [RPerson] nvarchar(50) NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[PreOutinfo] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [dept] nvarchar(50) NULL,
    [person] nvarchar(50) NULL,
    [operator] nvarchar(50) NULL,
    [outtime] datetime NULL,
    [ISout] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[PreOutDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PreOutinfoID] int NULL,
    [NeedBookingID] int NULL
)
GO

CREATE TABLE [dbo].[OUTRefundingDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DID] int NULL,
    [UnitID] int NULL,
    [CurrentNum] decimal(18, 4) NULL,
    [AgainINNum] decimal(18, 4) NULL,
    [RPrice] money NULL
)
GO

CREATE TABLE [dbo].[Unit] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PJID] int NULL,
    [Unit] nvarchar(20) NULL,
    [Formula] decimal(18, 4) NULL
)
GO

CREATE TABLE [dbo].[Warehouse] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[WareHousePJNum] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [WHID] int NULL,
    [PJID] int NULL,
    [Num] decimal(18, 4) NULL
)
GO

CREATE TABLE [dbo].[MaterialLeft] (
    [id] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NULL,
    [AMount] decimal(18, 4) NULL,
    [InPutDate] datetime NULL
)
GO

CREATE TABLE [dbo].[Provide] (
    [id] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NULL,
    [Person] nvarchar(50) NULL,
    [Tel] nvarchar(50) NULL,
    [Phone] nvarchar(50) NULL,
    [Address] nvarchar(200) NULL
)
GO

CREATE TABLE [dbo].[BLinkman] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PID] int NULL,
    [Person] nvarchar(50) NULL,
    [Tel] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[ProvidePicture] (
    [id] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PPicture] image NULL
)
GO

CREATE TABLE [dbo].[ProvideWareName] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PID] int NULL,
    [PPid] int NULL,
    [PWName] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[WasteSteel] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InputDate] datetime NULL,
    [DealPerson] nvarchar(50) NULL,
    [SupervisePerson] nvarchar(50) NULL,
    [ISUpLoad] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[WasteSteelDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [WID] int NULL,
    [Name] nvarchar(100) NULL,
    [Amount] decimal(18, 4) NULL,
    [Reason] nvarchar(200) NULL,
    [DealMethod] nvarchar(200) NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[QualityCheck] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [QCNumber] nvarchar(50) NULL,
    [QCWareName] nvarchar(100) NULL,
    [QCDate] datetime NULL,
    [QCPerson] nvarchar(50) NULL,
    [ProviderName] nvarchar(100) NULL,
    [ProviderPhone] nvarchar(50) NULL,
    [ProviderCPerson] nvarchar(50) NULL,
    [CPersonPhone] nvarchar(50) NULL,
    [ProviderAddress] nvarchar(200) NULL,
    [ProviderRemark] nvarchar(500) NULL,
    [BuyInAmount] decimal(18, 4) NULL,
    [QCAmount] decimal(18, 4) NULL,
    [PassAmount] decimal(18, 4) NULL,
    [WHID] int NULL,
    [IsInHouse] int NULL DEFAULT 0,
    [DealMethod] nvarchar(200) NULL,
    [ReQCPerson] nvarchar(50) NULL,
    [BID] int NULL
)
GO

CREATE TABLE [dbo].[QCBuyInDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [QCNumber] nvarchar(50) NULL,
    [PJID] int NULL,
    [Name] nvarchar(100) NULL,
    [Type] nvarchar(100) NULL,
    [Unit] nvarchar(20) NULL,
    [UnitID] int NULL,
    [Price] money NULL,
    [Amount] decimal(18, 4) NULL,
    [Producer] nvarchar(100) NULL,
    [PostilNumber] nvarchar(100) NULL,
    [ApprovePostilNumber] nvarchar(100) NULL,
    [BarCode] nvarchar(100) NULL,
    [ProduceDate] datetime NULL,
    [EndDate] datetime NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[QualityCheckDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [QCID] int NULL,
    [PJID] int NULL,
    [Name] nvarchar(100) NULL,
    [Type] nvarchar(100) NULL,
    [PiNumber] nvarchar(100) NULL,
    [Producer] nvarchar(100) NULL,
    [Unit] nvarchar(20) NULL,
    [UnitID] int NULL,
    [Price] money NULL,
    [QCAmount] decimal(18, 4) NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[QualityCheckContent] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [QCID] int NULL,
    [QCContent] nvarchar(500) NULL,
    [MQResult] nvarchar(200) NULL,
    [IsOK] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[prepareBuy] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [WHID] int NULL,
    [EName] nvarchar(50) NULL,
    [BDate] datetime NULL,
    [PName] nvarchar(100) NULL,
    [Invoice] nvarchar(50) NULL,
    [BuyKind] nvarchar(50) NULL,
    [Sub] money NULL,
    [Priced] money NULL,
    [isin] int NULL DEFAULT 0,
    [Remark] nvarchar(500) NULL,
    [ProviderRemark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[prepareBDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [BID] int NULL,
    [PJID] int NULL,
    [Name] nvarchar(100) NULL,
    [Type] nvarchar(100) NULL,
    [Unit] nvarchar(20) NULL,
    [Num] decimal(18, 4) NULL,
    [Price] money NULL,
    [Sub] money NULL,
    [Barcode] nvarchar(100) NULL,
    [Producer] nvarchar(100) NULL,
    [PostilNumber] nvarchar(100) NULL,
    [ApprovePostilNumber] nvarchar(100) NULL,
    [ProduceDateTime] datetime NULL,
    [EndUseDateTime] datetime NULL,
    [InputRemark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[EquipDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [BDetailID] int NULL,
    [PJID] int NULL,
    [BarCode] nvarchar(100) NULL,
    [IsUse] int NULL DEFAULT 0,
    [State] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[EquipKeeperPlan] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [EID] int NULL,
    [State] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[EquipKPDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [EquipID] int NULL,
    [KPID] int NULL,
    [NextKPDate] datetime NULL
)
GO

CREATE TABLE [dbo].[EquipIORecord] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [EID] int NULL
)
GO

CREATE TABLE [dbo].[EquipIODetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [EquipID] int NULL,
    [IORecordID] int NULL
)
GO

-- Regulatory upload
CREATE TABLE [dbo].[UpLoadMain] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [UpLoadType] int NULL,
    [UpLoadPerson] nvarchar(50) NULL,
    [UpLoadTime] datetime NULL
)
GO

CREATE TABLE [dbo].[UpLoadEmploy] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [UID] int NULL,
    [Person] nvarchar(50) NULL,
    [DutyName] nvarchar(100) NULL,
    [HappenDate] datetime NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[UpLoadMaterial] (
    [id] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [UID] int NULL,
    [BID] int NULL,
    [MName] nvarchar(100) NULL,
    [MType] nvarchar(100) NULL,
    [Provider] nvarchar(100) NULL,
    [LastAmount] decimal(18, 4) NULL,
    [ThisAmount] decimal(18, 4) NULL,
    [HappenDate] datetime NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[UpLoadProduct] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [UID] int NULL,
    [MID] int NULL,
    [Hospital] nvarchar(100) NULL,
    [ToothName] nvarchar(100) NULL,
    [ToothClass] nvarchar(100) NULL,
    [Amount] decimal(18, 4) NULL,
    [FactoryNO] nvarchar(50) NULL,
    [MetalNO] nvarchar(100) NULL,
    [PorcelainNO] nvarchar(100) NULL,
    [HappenDate] datetime NULL,
    [Remark] nvarchar(500) NULL
)
GO

CREATE TABLE [dbo].[UpLoadWasteSteel] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [UID] int NULL,
    [WID] int NULL,
    [WReason] nvarchar(200) NULL,
    [WDeal] nvarchar(200) NULL,
    [LastSumAmount] decimal(18, 4) NULL,
    [ThisAddAmount] decimal(18, 4) NULL,
    [HappenDate] datetime NULL,
    [Remark] nvarchar(500) NULL
)
GO

-- Online communication, reviews, news
CREATE TABLE [dbo].[DoctorMessage] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [NewOrderID] nvarchar(50) NULL,
    [Hospital] nvarchar(100) NULL,
    [Doctor] nvarchar(50) NULL,
    [SendContent] nvarchar(2000) NULL,
    [SendTime] datetime NULL,
    [State] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[SkilledWorkerMessage] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [NewOrderID] nvarchar(50) NULL,
    [Hospital] nvarchar(100) NULL,
    [WorkName] nvarchar(50) NULL,
    [AnserContent] nvarchar(2000) NULL,
    [AnserTime] datetime NULL,
    [Isupload] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[DMultimediaInformation] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DMID] int NULL,
    [Kind] int NULL,
    [FileInfo] image NULL
)
GO

CREATE TABLE [dbo].[WMultimediaInformation] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [SWID] int NULL,
    [Kind] int NULL,
    [FileInfo] image NULL
)
GO

CREATE TABLE [dbo].[OrderJudge] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OrderId] int NULL,
    [JudgeType] int NULL DEFAULT 0,
    [JudgeTime] datetime NULL,
    [CustomJudgeContent] nvarchar(1000) NULL,
    [EvaluationContent] nvarchar(1000) NULL
)
GO

CREATE TABLE [dbo].[PublishNewsType] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[PublishNews] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PublishDate] datetime NULL,
    [TypeId] int NULL,
    [Title] nvarchar(200) NULL,
    [Content] nvarchar(max) NULL,
    [OperateId] int NULL,
    [Guid] nvarchar(50) NULL,
    [IsUpload] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[PublishNewsHyperTextData] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PublishNewsId] int NULL,
    [Kind] int NULL,
    [Data] image NULL,
    [Placeholder] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[OrderCostCheckRecord] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OrderId] int NULL,
    [OrderCode] nvarchar(50) NULL,
    [PatientName] nvarchar(50) NULL,
    [PatientCode] nvarchar(50) NULL,
    [HospitalName] nvarchar(100) NULL,
    [DoctorName] nvarchar(50) NULL,
    [OperatorId] int NULL,
    [OperatorTime] datetime NULL,
    [Paied] money NULL
)
GO

CREATE TABLE [dbo].[OrderCostCheckItemsRecord] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [HisPatientId] nvarchar(50) NULL,
    [HisPatientCardNo] nvarchar(50) NULL,
    [ItemCode] nvarchar(50) NULL,
    [ItemName] nvarchar(200) NULL,
    [MeasureUnit] nvarchar(20) NULL,
    [Number] decimal(18, 4) NULL,
    [UnitPrice] money NULL,
    [DoctorName] nvarchar(50) NULL,
    [DoctorDeptName] nvarchar(100) NULL,
    [Advise] nvarchar(500) NULL,
    [Status] nvarchar(20) NULL,
    [AuditingStatus] nvarchar(20) NULL
)
GO

-- Settings, print/report/Excel templates
CREATE TABLE [dbo].[SystemSet] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Kind] nvarchar(50) NULL,
    [Value1] nvarchar(1000) NULL,
    [Value2] nvarchar(1000) NULL,
    [Value3] image NULL,
    [Value4] nvarchar(1000) NULL,
    [PID] int NULL
)
GO

CREATE TABLE [dbo].[PrintSetting] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Kind] nvarchar(50) NULL,
    [Cap] nvarchar(100) NULL,
    [Content] nvarchar(500) NULL,
    [Font] nvarchar(50) NULL,
    [FontSize] decimal(18, 4) NULL,
    [Bold] int NULL DEFAULT 0,
    [IsWhole] int NULL DEFAULT 0,
    [x] decimal(18, 4) NULL,
    [y] decimal(18, 4) NULL
)
GO

CREATE TABLE [dbo].[printpanel] (
    [id] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PanelName] nvarchar(100) NULL,
    [PaperName] nvarchar(100) NULL,
    [PaperSize] int NULL,
    [HorRoVer] int NULL DEFAULT 0,
    [IsFormStyle] int NULL DEFAULT 0,
    [NoBinmaterial] int NULL DEFAULT 0,
    [ShowInPro] int NULL DEFAULT 0,
    [ShowProVer] int NULL DEFAULT 0,
    [TopMargin] float NULL,
    [BottomMargin] float NULL,
    [LeftMargin] float NULL,
    [RightMargin] float NULL,
    [RowHeight] float NULL,
    [RowsCount] int NULL,
    [startTableX] float NULL,
    [StartTableY] float NULL,
    [endTableX] float NULL,
    [endTableY] float NULL
)
GO

CREATE TABLE [dbo].[printItems] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PanelID] int NULL,
    [itemKind] int NULL DEFAULT 0,
    [ItemName] nvarchar(100) NULL,
    [ItemField] nvarchar(100) NULL,
    [ItemX] float NULL,
    [ItemY] float NULL,
    [ItemWidth] float NULL,
    [ItemHeight] float NULL,
    [ItemFont] nvarchar(50) NULL,
    [ItemSize] float NULL,
    [ItemBold] int NULL DEFAULT 0,
    [ItemProOrBack] int NULL DEFAULT 0,
    [IsCenter] int NULL DEFAULT 0,
    [IsEnd] int NULL DEFAULT 0,
    [IsTime] int NULL DEFAULT 0,
    [IsSp] int NULL DEFAULT 0,
    [IsDetail] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[printTable] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [panelID] int NULL,
    [fieldID] int NULL,
    [colName] nvarchar(100) NULL,
    [ColNum] int NULL,
    [colWidth] float NULL,
    [columFont] nvarchar(50) NULL,
    [columSize] float NULL,
    [columBold] int NULL DEFAULT 0,
    [ColumTime] int NULL DEFAULT 0,
    [ColumTimeSP] int NULL DEFAULT 0,
    [ColumTimeDetail] int NULL DEFAULT 0,
    [ColumMerger] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[printField] (
    [id] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [fieldName] nvarchar(100) NULL,
    [fieldType] nvarchar(50) NULL,
    [tableName] nvarchar(100) NULL,
    [fieldfont] nvarchar(50) NULL,
    [fieldsize] float NULL,
    [fieldbold] int NULL DEFAULT 0,
    [Isposition] int NULL DEFAULT 0,
    [fieldState] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tablerelation] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MainTablename] nvarchar(100) NULL,
    [MainKey] nvarchar(100) NULL,
    [MainSKey] nvarchar(100) NULL,
    [SendTableName] nvarchar(100) NULL,
    [SMainKey] nvarchar(100) NULL,
    [SMainSKey] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[ExcelFormwork] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FormworkName] nvarchar(100) NULL,
    [FormworkFile] image NULL,
    [formworkkind] int NULL DEFAULT 0,
    [FKind] int NULL DEFAULT 0,
    [IsGroup] int NULL DEFAULT 0,
    [IsPriceZero] int NULL DEFAULT 0,
    [IsMergeRow] int NULL DEFAULT 0,
    [IsNotShowMaterial] int NULL DEFAULT 0,
    [IsHaveLine] int NULL DEFAULT 0,
    [ToothKind] int NULL DEFAULT 0,
    [colmunskind] int NULL,
    [ForeignToothkind] int NULL DEFAULT 0,
    [tposkind] int NULL DEFAULT 0,
    [timestyle] int NULL DEFAULT 0,
    [isul] int NULL DEFAULT 0,
    [isusa] int NULL DEFAULT 0,
    [LostFee] decimal(18, 4) NULL
)
GO

CREATE TABLE [dbo].[ExcelFormworkDetail] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FID] int NULL,
    [FieldID] int NULL,
    [FieldKind] int NULL,
    [ColKind] int NULL DEFAULT 0,
    [X] int NULL,
    [Y] int NULL,
    [Dtimestyle] int NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tb_mb] (
    [mbname] nvarchar(100) NULL,
    [mbid] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [zzid] int NULL,
    [mblx] int NULL DEFAULT 0,
    [pricelx] nvarchar(20) NULL,
    [PrintCross] int NULL DEFAULT 0,
    [howmanytoothkind] int NULL,
    [LastYearKind] int NULL,
    [ProductSet] int NULL,
    [PrintDirection] int NULL DEFAULT 0,
    [sendtimeStyle] int NULL DEFAULT 0,
    [rowpicth] decimal(18, 4) NULL,
    [timelx] int NULL,
    [ImageIcon] image NULL
)
GO

CREATE TABLE [dbo].[tb_xmys] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [mbid] int NULL,
    [xmid] int NULL,
    [x] float NULL,
    [y] float NULL,
    [xmsizeh] float NULL,
    [xmsizew] float NULL,
    [ztid] nvarchar(50) NULL,
    [size] float NULL,
    [underline] bit NULL DEFAULT 0,
    [bold] bit NULL DEFAULT 0,
    [othername] nvarchar(100) NULL,
    [isnewline] int NULL DEFAULT 0,
    [timeLX] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[tb_paper] (
    [zzid] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [zzname] nvarchar(100) NULL,
    [zsizew] decimal(18, 4) NULL,
    [zsizeh] decimal(18, 4) NULL
)
GO

CREATE TABLE [dbo].[tb_xm] (
    [xmid] int NOT NULL PRIMARY KEY,
    [xmname] nvarchar(100) NULL,
    [xmdata] nvarchar(200) NULL,
    [lxid] int NULL,
    [xmnum] int NULL
)
GO
-- Views of the print-template designer (019): v_mbzz and v_mbxm are read by FrmPrint,
-- v_dy marks that the template views exist.
CREATE VIEW [dbo].[v_mbzz] AS
SELECT tb_mb.mbid, tb_mb.mbname, tb_paper.zzid, tb_paper.zzname, tb_paper.zsizew, tb_paper.zsizeh
FROM tb_mb LEFT JOIN tb_paper ON tb_mb.zzid = tb_paper.zzid
GO

CREATE VIEW [dbo].[v_mbxm] AS
SELECT tb_xmys.mbid, tb_xmys.xmid, tb_xm.xmname, tb_xm.xmdata, tb_xm.lxid, tb_xmys.ztid, tb_xmys.size,
       tb_xmys.underline, tb_xmys.x, tb_xmys.y, tb_xmys.bold, tb_xmys.xmsizeh, tb_xmys.xmsizew,
       tb_xmys.othername, tb_xmys.isnewline, tb_xmys.timeLX
FROM tb_xmys LEFT JOIN tb_xm ON tb_xmys.xmid = tb_xm.xmid
GO

CREATE VIEW [dbo].[v_dy] AS
SELECT v_mbzz.mbid, v_mbzz.mbname, v_mbzz.zzname, v_mbxm.xmid, v_mbxm.xmname, v_mbxm.xmdata
FROM v_mbzz LEFT JOIN v_mbxm ON v_mbzz.mbid = v_mbxm.mbid
GO

-- Tooth positions of an order (MDetail.TPosition, FDI codes 11-48, 50/60 whole jaw).
-- getPos: every position of the order, ascending, each followed by a comma ("11,12,21,").
CREATE FUNCTION [dbo].[getPos] (@MID int)
RETURNS nvarchar(1000)
AS
BEGIN
    DECLARE @s nvarchar(1000)
    SET @s = ''
    SELECT @s = @s + CAST(TPosition AS nvarchar(10)) + ','
    FROM (SELECT DISTINCT TPosition FROM MDetail WHERE MID = @MID AND TPosition IS NOT NULL) t
    ORDER BY TPosition
    RETURN @s
END
GO

-- get_Pos: the positions of one product of the order, in the same form as getPos.
CREATE FUNCTION [dbo].[get_Pos] (@MID int, @ToothKind nvarchar(100))
RETURNS nvarchar(1000)
AS
BEGIN
    DECLARE @s nvarchar(1000)
    SET @s = ''
    SELECT @s = @s + CAST(TPosition AS nvarchar(10)) + ','
    FROM (SELECT DISTINCT TPosition FROM MDetail WHERE MID = @MID AND ToothKind = @ToothKind AND TPosition IS NOT NULL) t
    ORDER BY TPosition
    RETURN @s
END
GO

-- getPosA..getPosD: the tooth digits of one product in one quadrant, joined ("123"):
-- A = upper right (1x), B = upper left (2x), C = lower right (4x), D = lower left (3x).
CREATE FUNCTION [dbo].[getPosA] (@MID int, @ToothKind nvarchar(100))
RETURNS nvarchar(20)
AS
BEGIN
    DECLARE @s nvarchar(20)
    SET @s = ''
    SELECT @s = @s + CAST(TPosition % 10 AS nvarchar(1))
    FROM (SELECT DISTINCT TPosition FROM MDetail WHERE MID = @MID AND ToothKind = @ToothKind AND TPosition BETWEEN 11 AND 19) t
    ORDER BY TPosition
    RETURN @s
END
GO

CREATE FUNCTION [dbo].[getPosB] (@MID int, @ToothKind nvarchar(100))
RETURNS nvarchar(20)
AS
BEGIN
    DECLARE @s nvarchar(20)
    SET @s = ''
    SELECT @s = @s + CAST(TPosition % 10 AS nvarchar(1))
    FROM (SELECT DISTINCT TPosition FROM MDetail WHERE MID = @MID AND ToothKind = @ToothKind AND TPosition BETWEEN 21 AND 29) t
    ORDER BY TPosition
    RETURN @s
END
GO

CREATE FUNCTION [dbo].[getPosC] (@MID int, @ToothKind nvarchar(100))
RETURNS nvarchar(20)
AS
BEGIN
    DECLARE @s nvarchar(20)
    SET @s = ''
    SELECT @s = @s + CAST(TPosition % 10 AS nvarchar(1))
    FROM (SELECT DISTINCT TPosition FROM MDetail WHERE MID = @MID AND ToothKind = @ToothKind AND TPosition BETWEEN 41 AND 49) t
    ORDER BY TPosition
    RETURN @s
END
GO

CREATE FUNCTION [dbo].[getPosD] (@MID int, @ToothKind nvarchar(100))
RETURNS nvarchar(20)
AS
BEGIN
    DECLARE @s nvarchar(20)
    SET @s = ''
    SELECT @s = @s + CAST(TPosition % 10 AS nvarchar(1))
    FROM (SELECT DISTINCT TPosition FROM MDetail WHERE MID = @MID AND ToothKind = @ToothKind AND TPosition BETWEEN 31 AND 39) t
    ORDER BY TPosition
    RETURN @s
END
GO
