CREATE TABLE [Locations] (
	[id] [varchar](50) NOT NULL,
	[AccountNo] [varchar](50) NULL,
	[CompanyName] [varchar](255) NULL,
	[Address] [varchar](255) NULL,
	[City] [varchar](50) NULL,
	[State] [varchar](50) NULL,
	[Zip] [varchar](50) NULL,
	[Phone] [varchar](50) NULL,
	[Fax] [varchar](50) NULL,
	[CylaNixPassword] [varchar](50) NULL,
	[Active] [int] NOT NULL,
	[DaysToMail] [int] NOT NULL,
	[StoragePerDay] [money] NOT NULL
) ON [PRIMARY]
GO

CREATE TABLE [Vehicles] (
	[id] [varchar](50) NOT NULL,
	[DateAdded] [datetime] NOT NULL,
	[VIN] [varchar](50) NULL,
	[Year] [varchar](50) NULL,
	[Make] [varchar](50) NULL,
	[Model] [varchar](50) NULL,
	[PickupDate] [datetime] NOT NULL,
	[LocationID] [varchar](50) NULL,
	[TowedFrom] [varchar](255) NULL,
	[AuctionLocation] [varchar](255) NULL,
	[AuctionDate] [datetime] NOT NULL,
	[AuctionTime] [time] NOT NULL,
	[TowCharge] [money] NOT NULL,
	[StorageFee] [money] NOT NULL,
	[AdminFee] [money] NOT NULL,
	[RecoveryFee] [money] NOT NULL,
	[LookedUp] [int] NOT NULL,
	[Active] [int] NOT NULL
) ON [PRIMARY]
GO

CREATE TABLE [Owners] (
	[id] [varchar](50) NOT NULL,
	[VehicleID] [varchar](50) NULL,
	[Number] [int] NOT NULL,
	[FirstName] [varchar](255) NULL,
	[LastName] [varchar](255) NULL,
	[Address1] [varchar](255) NULL,
	[Address2] [varchar](255) NULL,
	[City] [varchar](50) NULL,
	[State] [varchar](50) NULL,
	[Zip] [varchar](50) NULL,
	[LocationID] [varchar](50) NULL,
	[Active] [int] NOT NULL
) ON [PRIMARY]
GO

CREATE TABLE [LienHolders] (
	[id] [varchar](50) NOT NULL,
	[VehicleID] [varchar](50) NULL,
	[Number] [int] NOT NULL,
	[FirstName] [varchar](255) NULL,
	[LastName] [varchar](255) NULL,
	[Address1] [varchar](255) NULL,
	[Address2] [varchar](255) NULL,
	[City] [varchar](50) NULL,
	[State] [varchar](50) NULL,
	[Zip] [varchar](50) NULL,
	[LocationID] [varchar](50) NULL,
	[Active] [int] NOT NULL
) ON [PRIMARY]
GO

CREATE TABLE [Letters] (
	[id] [varchar](50) NOT NULL,
	[VehicleID] [varchar](50) NULL,
	[DateToMail] [datetime] NOT NULL,
	[Mailed] [int] NOT NULL,
	[DateMailed] [datetime] NOT NULL,
	[MailSendType] [int] NOT NULL,
	[ConfirmationNo] [varchar](50) NULL,
	[LocationID] [varchar](50) NULL,
	[Active] [int] NOT NULL
) ON [PRIMARY]
GO

ALTER TABLE [Locations] ADD CONSTRAINT [DF_Locations_AccountNo] DEFAULT ('') FOR [AccountNo]
ALTER TABLE [Locations] ADD CONSTRAINT [DF_Locations_CompanyName] DEFAULT ('') FOR [CompanyName]
ALTER TABLE [Locations] ADD CONSTRAINT [DF_Locations_Address] DEFAULT ('') FOR [Address]
ALTER TABLE [Locations] ADD CONSTRAINT [DF_Locations_City] DEFAULT ('') FOR [City]
ALTER TABLE [Locations] ADD CONSTRAINT [DF_Locations_State] DEFAULT ('') FOR [State]
ALTER TABLE [Locations] ADD CONSTRAINT [DF_Locations_Zip] DEFAULT ('') FOR [Zip]
ALTER TABLE [Locations] ADD CONSTRAINT [DF_Locations_Phone] DEFAULT ('') FOR [Phone]
ALTER TABLE [Locations] ADD CONSTRAINT [DF_Locations_Fax] DEFAULT ('') FOR [Fax]
ALTER TABLE [Locations] ADD CONSTRAINT [DF_Locations_CylaNixPassword] DEFAULT ('') FOR [CylaNixPassword]
ALTER TABLE [Locations] ADD CONSTRAINT [DF_Locations_Active] DEFAULT (1) FOR [Active]
ALTER TABLE [Locations] ADD CONSTRAINT [DF_Locations_DaysToMail] DEFAULT (10) FOR [DaysToMail]
ALTER TABLE [Locations] ADD CONSTRAINT [DF_Locations_StoragePerDay] DEFAULT (0) FOR [StoragePerDay]
GO

ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_DateAdded] DEFAULT (getdate()) FOR [DateAdded]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_VIN] DEFAULT ('') FOR [VIN]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_Year] DEFAULT ('') FOR [Year]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_Make] DEFAULT ('') FOR [Make]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_Model] DEFAULT ('') FOR [Model]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_PickupDate] DEFAULT (getdate()) FOR [PickupDate]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_LocationID] DEFAULT ('') FOR [LocationID]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_TowedFrom] DEFAULT ('') FOR [TowedFrom]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_AuctionLocation] DEFAULT ('') FOR [AuctionLocation]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_AuctionDate] DEFAULT (getdate()) FOR [AuctionDate]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_AuctionTime] DEFAULT ('00:00:00') FOR [AuctionTime]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_TowCharge] DEFAULT (0) FOR [TowCharge]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_StorageFee] DEFAULT (0) FOR [StorageFee]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_AdminFee] DEFAULT (0) FOR [AdminFee]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_RecoveryFee] DEFAULT (0) FOR [RecoveryFee]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_LookedUp] DEFAULT (0) FOR [LookedUp]
ALTER TABLE [Vehicles] ADD CONSTRAINT [DF_Vehicles_Active] DEFAULT (1) FOR [Active]
GO

ALTER TABLE [Owners] ADD CONSTRAINT [DF_Owners_VehicleID] DEFAULT ('') FOR [VehicleID]
ALTER TABLE [Owners] ADD CONSTRAINT [DF_Owners_Number] DEFAULT (1) FOR [Number]
ALTER TABLE [Owners] ADD CONSTRAINT [DF_Owners_FirstName] DEFAULT ('') FOR [FirstName]
ALTER TABLE [Owners] ADD CONSTRAINT [DF_Owners_LastName] DEFAULT ('') FOR [LastName]
ALTER TABLE [Owners] ADD CONSTRAINT [DF_Owners_Address1] DEFAULT ('') FOR [Address1]
ALTER TABLE [Owners] ADD CONSTRAINT [DF_Owners_Address2] DEFAULT ('') FOR [Address2]
ALTER TABLE [Owners] ADD CONSTRAINT [DF_Owners_City] DEFAULT ('') FOR [City]
ALTER TABLE [Owners] ADD CONSTRAINT [DF_Owners_State] DEFAULT ('') FOR [State]
ALTER TABLE [Owners] ADD CONSTRAINT [DF_Owners_Zip] DEFAULT ('') FOR [Zip]
ALTER TABLE [Owners] ADD CONSTRAINT [DF_Owners_LocationID] DEFAULT ('') FOR [LocationID]
ALTER TABLE [Owners] ADD CONSTRAINT [DF_Owners_Active] DEFAULT (1) FOR [Active]
GO

ALTER TABLE [LienHolders] ADD CONSTRAINT [DF_LienHolders_VehicleID] DEFAULT ('') FOR [VehicleID]
ALTER TABLE [LienHolders] ADD CONSTRAINT [DF_LienHolders_Number] DEFAULT (1) FOR [Number]
ALTER TABLE [LienHolders] ADD CONSTRAINT [DF_LienHolders_FirstName] DEFAULT ('') FOR [FirstName]
ALTER TABLE [LienHolders] ADD CONSTRAINT [DF_LienHolders_LastName] DEFAULT ('') FOR [LastName]
ALTER TABLE [LienHolders] ADD CONSTRAINT [DF_LienHolders_Address1] DEFAULT ('') FOR [Address1]
ALTER TABLE [LienHolders] ADD CONSTRAINT [DF_LienHolders_Address2] DEFAULT ('') FOR [Address2]
ALTER TABLE [LienHolders] ADD CONSTRAINT [DF_LienHolders_City] DEFAULT ('') FOR [City]
ALTER TABLE [LienHolders] ADD CONSTRAINT [DF_LienHolders_State] DEFAULT ('') FOR [State]
ALTER TABLE [LienHolders] ADD CONSTRAINT [DF_LienHolders_Zip] DEFAULT ('') FOR [Zip]
ALTER TABLE [LienHolders] ADD CONSTRAINT [DF_LienHolders_LocationID] DEFAULT ('') FOR [LocationID]
ALTER TABLE [LienHolders] ADD CONSTRAINT [DF_LienHolders_Active] DEFAULT (1) FOR [Active]
GO

ALTER TABLE [Letters] ADD CONSTRAINT [DF_Letters_VehicleID] DEFAULT ('') FOR [VehicleID]
ALTER TABLE [Letters] ADD CONSTRAINT [DF_Letters_DateToMail] DEFAULT (getdate()) FOR [DateToMail]
ALTER TABLE [Letters] ADD CONSTRAINT [DF_Letters_Mailed] DEFAULT (1) FOR [Mailed]
ALTER TABLE [Letters] ADD CONSTRAINT [DF_Letters_DateMailed] DEFAULT (getdate()) FOR [DateMailed]
ALTER TABLE [Letters] ADD CONSTRAINT [DF_Letters_MailSendType] DEFAULT (0) FOR [MailSendType]
ALTER TABLE [Letters] ADD CONSTRAINT [DF_Letters_ConfirmationNo] DEFAULT ('') FOR [ConfirmationNo]
ALTER TABLE [Letters] ADD CONSTRAINT [DF_Letters_LocationID] DEFAULT ('') FOR [LocationID]
ALTER TABLE [Letters] ADD CONSTRAINT [DF_Letters_Active] DEFAULT (1) FOR [Active]
GO
