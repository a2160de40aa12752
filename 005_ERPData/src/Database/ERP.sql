-- The ERP's database in its plainest working form: Sub_Child (the names that SL_Code columns read) and the tables of the
-- table models of 002_ERPZModels, with the columns EMVC.Create_Table writes for them (an identity key where the model is IS_Identity);
-- only the foreign keys whose table and key exist are kept.
CREATE TABLE dbo.Sub_Child (
    ID_SC bigint NOT NULL PRIMARY KEY,
    Name_SC varchar(100) NULL
)
GO
CREATE TABLE dbo.D_Discount (
    Code_D_Discount bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL
)
GO
CREATE TABLE dbo.D_Discount_Step (
    ID_Discount bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_D_Discount bigint NOT NULL,
    OfAmount money NULL,
    ToAmount money NULL,
    DiscountStep money NULL,
    CONSTRAINT FK_D_Discount_Step_Code_D_Discount FOREIGN KEY (Code_D_Discount) REFERENCES dbo.D_Discount (Code_D_Discount)
)
GO
CREATE TABLE dbo.D_Discount_Sub (
    ID_Discount bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_D_Discount bigint NOT NULL,
    Code_Product bigint NULL,
    Code_P_Category bigint NULL,
    Code_Brand bigint NULL,
    NEWID_Faktor bigint NULL,
    CONSTRAINT FK_D_Discount_Sub_Code_D_Discount FOREIGN KEY (Code_D_Discount) REFERENCES dbo.D_Discount (Code_D_Discount)
)
GO
CREATE TABLE dbo.S_Country (
    Code_S_Country bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_S_Country varchar(100) NOT NULL,
    Name_EN varchar(5) NOT NULL,
    TwoLetterIsoCode varchar(100) NULL,
    ThreeLetterIsoCode varchar(5) NULL,
    NumericIsoCode bigint NULL,
    Status bit NOT NULL,
    Date_Update datetime NOT NULL
)
GO
CREATE TABLE dbo.S_City (
    Code_S_City bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_S_City varchar(100) NOT NULL,
    Name_EN varchar(5) NOT NULL,
    ThreeLetterIsoCode varchar(5) NULL,
    Code_S_Country bigint NOT NULL,
    Status bit NOT NULL,
    Date_Update datetime NOT NULL,
    CONSTRAINT FK_S_City_Code_S_Country FOREIGN KEY (Code_S_Country) REFERENCES dbo.S_Country (Code_S_Country)
)
GO
CREATE TABLE dbo.EMP_Employe (
    Code_Employe bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    NEWID_Employe uniqueidentifier NULL,
    Name_Employe varchar(50) NULL,
    Fame_Employe varchar(50) NOT NULL,
    Description varchar(20000) NULL,
    Code_G_Vahed tinyint NULL,
    BirthDay char(10) NULL,
    Gender bit NOT NULL,
    NationalCode bigint NULL,
    NationalID bigint NULL,
    PlaceofBirth varchar(50) NOT NULL,
    FathersName varchar(50) NOT NULL,
    InsuranceCode varchar(10) NOT NULL,
    InsuranceDate char(10) NOT NULL,
    DisCountMin bigint NOT NULL,
    DisCountMax bigint NOT NULL,
    DisCountPrice bigint NOT NULL,
    Code_S_City bigint NULL,
    ADD_Customer varchar(150) NULL,
    Email_Employe varchar(50) NULL,
    Mobile_Employe varchar(11) NULL,
    Code_Picture bigint NULL,
    Status bit NOT NULL,
    Code_User bigint NOT NULL,
    Code_Store bigint NULL,
    Date_Update datetime NOT NULL,
    Date_Create datetime NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    CONSTRAINT FK_EMP_Employe_Code_S_City FOREIGN KEY (Code_S_City) REFERENCES dbo.S_City (Code_S_City)
)
GO
CREATE TABLE dbo.P_Attribute (
    Code_P_Attribute bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_P_Attribute varchar(100) NOT NULL,
    DisplayOrder bit NOT NULL
)
GO
CREATE TABLE dbo.P_AttOption (
    Code_P_AttOption bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_P_Attribute bigint NOT NULL,
    Name_P_AttOption varchar(100) NOT NULL,
    DisplayOrder bit NOT NULL,
    CONSTRAINT FK_P_AttOption_Code_P_Attribute FOREIGN KEY (Code_P_Attribute) REFERENCES dbo.P_Attribute (Code_P_Attribute)
)
GO
CREATE TABLE dbo.P_Brand (
    Code_P_Brand tinyint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_P_Brand varchar(100) NOT NULL,
    Name_EN varchar(100) NOT NULL,
    ShortDescription varchar(20000) NULL,
    FullDescription varchar(20000) NULL,
    Code_Picture bigint NULL,
    ShowOnWebShop bit NOT NULL,
    ShowOnMachine bit NOT NULL,
    ShowOnHomePage bit NULL,
    DisplayOrder bigint NULL,
    Status tinyint NOT NULL,
    Date_Create char(10) NOT NULL,
    Date_Update char(10) NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.P_Category (
    Code_P_Category tinyint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_P_Category varchar(100) NOT NULL,
    Code_Category_Parent bigint NULL,
    Description varchar(20000) NULL,
    Code_Picture bigint NULL,
    DisplayOrder bigint NOT NULL,
    ShowOnMachine bit NOT NULL,
    ShowOnWebShop bit NOT NULL,
    ShowOnMenu bit NULL,
    ShowOnHomePage bit NULL,
    Status tinyint NOT NULL,
    Date_Create char(10) NOT NULL,
    Date_Update char(10) NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    SubProductFA varchar(100) NOT NULL,
    SubProductEN varchar(100) NOT NULL
)
GO
CREATE TABLE dbo.P_Color (
    Code_P_Color bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_P_Color varchar(100) NULL,
    SN_Color varchar(3) NULL,
    Color_RGP bigint NULL,
    Code_P_Category bigint NULL,
    Date_Update datetime NULL
)
GO
CREATE TABLE dbo.P_Product (
    Code_Product bigint NOT NULL PRIMARY KEY,
    ProductTypeId bigint NOT NULL,
    Name_Product varchar(100) NOT NULL,
    Name_EN varchar(100) NOT NULL,
    Coding tinyint NOT NULL,
    Sku varchar(100) NULL,
    Gtin varchar(100) NULL,
    IS_Sizing bit NOT NULL,
    IS_Coloring bit NOT NULL,
    STR_Color varchar(100) NULL,
    STR_Size varchar(100) NULL,
    IS_SendData bit NOT NULL,
    Gender tinyint NOT NULL,
    Adult tinyint NOT NULL,
    ShowOnWebShop bit NOT NULL,
    ShowOnMachine bit NOT NULL,
    ShortDescription varchar(20000) NULL,
    FullDescription varchar(20000) NULL,
    ShowOnHomePage bit NULL,
    DisplayOrder smallint NULL,
    MarkAsNew bit NULL,
    MarkAsNewStartDateTimeUtc datetime NULL,
    MarkAsNewEndDateTimeUtc datetime NULL,
    Price money NOT NULL,
    OldPrice money NULL,
    Code_TaxCategory bigint NOT NULL,
    Code_P_Category bigint NOT NULL,
    Code_Brand bigint NOT NULL,
    NotReturnable bit NOT NULL,
    InventoryMethod tinyint NOT NULL,
    OrderMinimumQuantity bigint NULL,
    OrderMaximumQuantity bigint NULL,
    StockQuantity bigint NULL,
    LowStockNum bigint NULL,
    LowStockActivity tinyint NOT NULL,
    PriceDiscount money NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.P_TaxCategory (
    Code_P_TaxCategory bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_P_TaxCategory varchar(100) NOT NULL,
    ShowOnWebShop bit NOT NULL,
    Percentage real NULL,
    Code_Country bigint NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.S_Bank (
    Code_Bank bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SN_Bank varchar(20) NOT NULL,
    Name_Bank varchar(100) NOT NULL,
    ShortDescription varchar(20000) NULL,
    Status bit NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    Code_Store bigint NULL
)
GO
CREATE TABLE dbo.S_Campaign (
    Code_Campaign bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_Campaign varchar(50) NOT NULL,
    Date_Campaign char(10) NOT NULL,
    Hadaf_Campaign varchar(250) NOT NULL,
    Matn_Campaign varchar(250) NOT NULL,
    Bodje_Campaign money NULL,
    Hazine_Campaign money NULL,
    Darsad_Takhfif tinyint NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.S_Cashier (
    Code_Cashier bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_Cashier varchar(50) NULL,
    Fame_Cashier varchar(50) NOT NULL,
    Price_Min decimal NOT NULL,
    Price_Max decimal NOT NULL,
    Status bit NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    Code_Store bigint NOT NULL
)
GO
CREATE TABLE dbo.S_Customer (
    Code_Customer bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CustomerNEWID uniqueidentifier NOT NULL,
    Gender bit NOT NULL,
    FirstName varchar(50) NOT NULL,
    LastName varchar(50) NULL,
    BirthDay char(10) NULL,
    PriceType money NULL,
    PriceCredit money NULL,
    Code_Picture bigint NULL,
    Tel varchar(11) NULL,
    Mobile varchar(11) NULL,
    SocialNetwork varchar(11) NULL,
    Code_S_City bigint NULL,
    ADD_Customer varchar(150) NULL,
    Email_Customer varchar(50) NULL,
    Site_Customer varchar(50) NULL,
    PostalCode bigint NULL,
    NationalCode bigint NULL,
    RegistrationCo bigint NULL,
    EconomicalNumber bigint NULL,
    Description varchar(20000) NULL,
    Code_Customer_Reagent bigint NULL,
    Code_Campaign bigint NULL,
    ActivationCode bigint NULL,
    Code_Store bigint NOT NULL,
    Status bit NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    CONSTRAINT FK_S_Customer_Code_S_City FOREIGN KEY (Code_S_City) REFERENCES dbo.S_City (Code_S_City)
)
GO
CREATE TABLE dbo.S_Customer_Notes (
    Code_S_Customer_Notes bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Description varchar(2000) NOT NULL,
    IS_Alarm bit NOT NULL,
    Date_Alarm datetime NULL,
    Code_Customer bigint NOT NULL,
    NoteNEWID uniqueidentifier NOT NULL,
    Code_Store bigint NOT NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.S_Customer_Turnover (
    Code_Turnover bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Mobile varchar(11) NULL,
    Gender tinyint NOT NULL,
    FirstName varchar(50) NOT NULL,
    LastName varchar(50) NULL,
    Year_Turnover varchar(4) NOT NULL,
    Price_Turnover decimal NOT NULL,
    OrderCount smallint NOT NULL,
    LastOrder char(10) NULL,
    Code_Store bigint NOT NULL,
    Date_Update datetime NOT NULL
)
GO
CREATE TABLE dbo.S_DiscountFaulty (
    Code_S_DiscountFaulty bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_S_DiscountFaulty varchar(100) NOT NULL,
    DiscountPercent bigint NOT NULL,
    Code_Store bigint NULL,
    Description varchar(500) NULL,
    Status bit NOT NULL,
    Code_User bigint NOT NULL,
    Date_Update datetime NOT NULL,
    Date_Create datetime NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.S_Footer (
    Code_Footer bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_Footer varchar(100) NOT NULL,
    ShortFooter1 varchar(500) NULL,
    ShortFooter2 varchar(500) NULL,
    ShortFooter3 varchar(500) NULL,
    Code_Store bigint NULL,
    StartDateUtc datetime NULL,
    EndDateUtc datetime NULL,
    Status bit NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.S_Notification (
    Code_S_Notification bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Description varchar(2000) NOT NULL,
    IS_Alarm bit NOT NULL,
    Date_Alarm datetime NULL,
    Code_Customer bigint NOT NULL,
    NoteNEWID uniqueidentifier NOT NULL,
    Code_Store bigint NOT NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.S_Picture (
    Code_S_Picture bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PictureData varbinary(max) NULL,
    Name_S_Picture varchar(100) NULL,
    MimeType varchar(20) NULL,
    TitleAttribute varchar(200) NULL,
    AltAttribute varchar(20000) NULL,
    Date_Update datetime NOT NULL
)
GO
CREATE TABLE dbo.S_POS (
    Code_POS bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_POS varchar(100) NOT NULL,
    IP_POS varchar(15) NOT NULL,
    Code_Bank bigint NOT NULL,
    Code_Store bigint NOT NULL,
    ShortDescription varchar(500) NULL,
    Status bit NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.S_Setting_Shop (
    Code_S_Setting_Shop bigint NOT NULL PRIMARY KEY,
    IS_P_UNIQ bit NULL,
    Code_S_City bigint NULL,
    Code_Store bigint NOT NULL,
    Code_WareHouse bigint NOT NULL,
    OrderStatusId smallint NULL,
    IS_Discount_Order bit NULL,
    TOP_COUNT tinyint NULL,
    IS_Bon bit NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    SMS_Provider tinyint NULL,
    SMS_LineNumber varchar(20) NULL,
    SMS_User varchar(20) NULL,
    SMS_Pass varchar(100) NULL,
    CONSTRAINT FK_S_Setting_Shop_Code_S_City FOREIGN KEY (Code_S_City) REFERENCES dbo.S_City (Code_S_City)
)
GO
CREATE TABLE dbo.S_Store (
    Code_Store bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_Store varchar(50) NOT NULL,
    IP_Store varchar(20) NOT NULL,
    DNS_Store varchar(50) NULL,
    DB_Store varchar(50) NULL,
    Name_Rais varchar(50) NULL,
    Mobile_Store varchar(11) NULL,
    Tel1_Store varchar(11) NULL,
    Tel2_Store varchar(11) NULL,
    Fax_Store varchar(11) NULL,
    Code_S_City bigint NULL,
    ShortDescription varchar(200) NULL,
    Code_Posti varchar(10) NULL,
    Code_Meli varchar(10) NULL,
    Code_Eghtesadi varchar(10) NULL,
    Code_Picture bigint NULL,
    ADD_Store varchar(150) NULL,
    Status bit NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    CONSTRAINT FK_S_Store_Code_S_City FOREIGN KEY (Code_S_City) REFERENCES dbo.S_City (Code_S_City)
)
GO
CREATE TABLE dbo.S_Sync_Center (
    Code_Sync bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Description varchar(100) NULL,
    Code_Store bigint NOT NULL,
    Status tinyint NOT NULL,
    Date_Update datetime NOT NULL,
    IP_Client varchar(20) NOT NULL,
    GUID_Sync uniqueidentifier NOT NULL,
    Date_Last_Sync datetime NOT NULL,
    Date_Create_Sync datetime NULL,
    Date_Send_Complete datetime NULL,
    Date_Sync_Complete datetime NULL
)
GO
CREATE TABLE dbo.S_Sync_Errors (
    ErrorID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Sender varchar(100) NOT NULL,
    ErrorNumber bigint NOT NULL,
    ErrorState bigint NOT NULL,
    ErrorSeverity bigint NOT NULL,
    ErrorLine bigint NOT NULL,
    ErrorMessage varchar(1000) NULL,
    ErrorDateTime datetime NOT NULL
)
GO
CREATE TABLE dbo.S_Sync_OK (
    SyncID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    IS_Send bit NOT NULL,
    Code_Store bigint NULL,
    StartTime datetime NOT NULL,
    SyncDateTime datetime NOT NULL
)
GO
CREATE TABLE dbo.S_User_Log (
    ID_Log bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    LogType tinyint NOT NULL,
    Code_User bigint NULL,
    Name_Version varchar(15) NOT NULL,
    IP_Log varchar(16) NOT NULL,
    PC_Name varchar(30) NOT NULL,
    Code_Data bigint NULL,
    Date_Update datetime NOT NULL,
    ShortDescription varchar(50) NULL
)
GO
CREATE TABLE dbo.S_User_Setting (
    Code_User bigint NOT NULL PRIMARY KEY,
    GUID_User uniqueidentifier NULL,
    User_Name varchar(50) NOT NULL,
    Name_User varchar(50) NULL,
    Fame_User varchar(50) NOT NULL,
    Internal_User char(10) NULL,
    Email_User varchar(50) NULL,
    Mobile_User varchar(11) NULL,
    Pic_User image NULL,
    Pass varchar(250) NOT NULL,
    ID_S varchar(400) NOT NULL,
    En_C varchar(10000) NOT NULL,
    En_A varchar(10000) NOT NULL,
    PLW varchar(500) NOT NULL,
    LVU varchar(200) NOT NULL,
    Code_Cashier bigint NULL,
    Level_U tinyint NOT NULL,
    Status tinyint NOT NULL,
    Code_User_Save bigint NOT NULL,
    Code_Store bigint NULL,
    Date_Update datetime NOT NULL,
    Date_Create datetime NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.S_Version (
    Code_Version bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_Version varchar(20) NOT NULL,
    ISCritical bit NOT NULL,
    Date_Update datetime NOT NULL
)
GO
CREATE TABLE dbo.S_Warehouse (
    Code_Warehouse bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_Warehouse varchar(100) NOT NULL,
    ShortDescription varchar(20000) NULL,
    Code_Store bigint NULL,
    Status bit NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.SH_Balance (
    Code_Balance bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Date_SH_Balance datetime NOT NULL,
    Code_Product bigint NOT NULL,
    IS_Negativ bit NOT NULL,
    Quantity bigint NOT NULL,
    Code_P_Color bigint NULL,
    Code_Size smallint NULL,
    ShortDescription varchar(20000) NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    Code_Store bigint NULL
)
GO
CREATE TABLE dbo.SH_Checkout (
    Code_Checkout bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_Cashier bigint NOT NULL,
    Date_SH_Checkout char(10) NOT NULL,
    Price_Cash money NOT NULL,
    Price_Return money NOT NULL,
    Price_POS money NOT NULL,
    Price_Other money NOT NULL,
    Price_SUM money NOT NULL,
    ShortDescription varchar(20000) NULL,
    Status bit NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    Price_Naghd money NOT NULL,
    Price_Kasr money NOT NULL,
    Price_Ezafe money NOT NULL,
    Code_Store bigint NULL
)
GO
CREATE TABLE dbo.SH_DepositBank (
    Code_DepositBank bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_Bank bigint NOT NULL,
    Date_SH_DepositBank char(10) NOT NULL,
    Price_Cash money NOT NULL,
    FishNum varchar(10) NOT NULL,
    ShortDescription varchar(20000) NULL,
    Status bit NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    Code_Store bigint NULL
)
GO
CREATE TABLE dbo.SH_NewPrice (
    Code_NewPrice bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Date_SH_NewPrice datetime NOT NULL,
    ShortDescription varchar(500) NULL,
    Code_Store bigint NULL,
    NEWID_Faktor uniqueidentifier NULL,
    List_Store varchar(500) NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.SH_NewPrice_Items (
    ID_NewPrice bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_NewPrice bigint NOT NULL,
    Code_Product bigint NOT NULL,
    NewPrice money NULL,
    NEWID_Faktor bigint NULL
)
GO
CREATE TABLE dbo.SH_Order (
    Code_Order bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    NEWID_Faktor bigint NULL,
    Date_SH_Order char(10) NULL,
    Code_Customer bigint NULL,
    Mobile varchar(11) NULL,
    Code_WareHouse bigint NOT NULL,
    OrderStatusId tinyint NULL,
    Code_Cashier bigint NOT NULL,
    OrderSubtotal money NULL,
    OrderSubTotalDiscount money NULL,
    OrderDiscount money NULL,
    OrderTax money NULL,
    OrderTotal money NULL,
    PaymentCash money NULL,
    PaymentPOS money NULL,
    DiscountCard money NULL,
    Code_Checkout bigint NULL,
    Status tinyint NULL,
    Date_Create datetime NULL,
    Date_Update datetime NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NULL,
    Description varchar(500) NULL,
    Code_Store bigint NULL
)
GO
CREATE TABLE dbo.SH_Order_Change (
    Code_Order_Change bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Date_SH_Order_Change char(10) NOT NULL,
    Code_Order bigint NOT NULL,
    ID_Order bigint NOT NULL,
    Code_Product bigint NOT NULL,
    Quantity bigint NOT NULL,
    Code_P_Color bigint NULL,
    Code_Size real NULL,
    ShortDescription varchar(20000) NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    Code_Store bigint NULL
)
GO
CREATE TABLE dbo.SH_Order_Faulty (
    Code_Order_Faulty bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Date_SH_Order_Faulty char(10) NOT NULL,
    Code_Order bigint NOT NULL,
    ID_Order bigint NOT NULL,
    Code_Product bigint NOT NULL,
    Quantity bigint NOT NULL,
    ExtraDiscount real NOT NULL,
    Code_S_DiscountFaulty bigint NOT NULL,
    Discount_Description varchar(100) NOT NULL,
    Code_Checkout bigint NULL,
    Code_Picture bigint NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    Code_Store bigint NULL,
    CONSTRAINT FK_SH_Order_Faulty_Code_S_DiscountFaulty FOREIGN KEY (Code_S_DiscountFaulty) REFERENCES dbo.S_DiscountFaulty (Code_S_DiscountFaulty)
)
GO
CREATE TABLE dbo.SH_Order_Items (
    ID_Order bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_Order bigint NOT NULL,
    Code_Product bigint NOT NULL,
    Quantity bigint NOT NULL,
    UnitPrice money NOT NULL,
    Discount money NOT NULL,
    ExtraDiscount real NOT NULL,
    Discount_Description varchar(100) NULL,
    PriceAmount money NOT NULL,
    Serial varchar(50) NULL,
    Code_P_Color bigint NULL,
    Code_Size real NULL,
    NEWID_Faktor uniqueidentifier NULL,
    Code_S_DiscountFaulty bigint NULL,
    Code_Picture bigint NULL,
    CONSTRAINT FK_SH_Order_Items_Code_S_DiscountFaulty FOREIGN KEY (Code_S_DiscountFaulty) REFERENCES dbo.S_DiscountFaulty (Code_S_DiscountFaulty)
)
GO
CREATE TABLE dbo.SH_Order_Return (
    Code_Order_Return bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Date_SH_Order_Return char(10) NOT NULL,
    Code_Order bigint NOT NULL,
    ID_Order bigint NOT NULL,
    Code_Product bigint NOT NULL,
    Quantity bigint NOT NULL,
    OrderStatusId bigint NOT NULL,
    ShortDescription varchar(20000) NULL,
    ReasonForReturn bigint NOT NULL,
    Code_Checkout bigint NULL,
    Code_Picture bigint NULL,
    Code_Cashier bigint NOT NULL,
    Status bigint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    Code_Store bigint NULL
)
GO
CREATE TABLE dbo.SH_Payment_BON (
    Code_Payment_BON bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_Order bigint NOT NULL,
    Discount_Percent real NOT NULL,
    Discount_Price money NOT NULL,
    BON_Type bigint NOT NULL,
    BON_Code varchar(10) NULL,
    Code_Employe bigint NULL,
    Code_Store bigint NULL
)
GO
CREATE TABLE dbo.SH_Payment_Pos (
    Code_Payment_Pos bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    NEWID_Faktor uniqueidentifier NULL,
    Date_SH_Payment_Pos char(10) NOT NULL,
    Price money NOT NULL,
    Code_Reference varchar(max) NOT NULL,
    Code_Tracking varchar(max) NULL,
    Code_Order bigint NULL,
    Code_POS bigint NOT NULL,
    IS_Manual bit NOT NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    Code_Store bigint NULL
)
GO
CREATE TABLE dbo.SH_Stock_Taking (
    Code_SH_Taking bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ShortDescription varchar(20000) NULL,
    Date_SH_Save datetime NOT NULL,
    Date_SH_Taking datetime NOT NULL,
    Code_Store bigint NOT NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.SH_Stock_Taking_Items (
    ID_Taking bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_SH_Taking bigint NOT NULL,
    Serial varchar(50) NOT NULL,
    Code_Product bigint NULL,
    Code_P_Color bigint NULL,
    Code_Size decimal NULL,
    Quantity bigint NOT NULL,
    Quantity_Sys bigint NOT NULL
)
GO
CREATE TABLE dbo.SMS_List_Send (
    Code_List_Send bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_List_Send varchar(100) NOT NULL,
    Mobile varchar(11) NOT NULL,
    Code_Store bigint NULL,
    StartDateUtc datetime NULL,
    EndDateUtc datetime NULL,
    Status bit NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.SMS_Send_OK (
    Code_Send_OK bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Refrence bigint NOT NULL,
    Mobile varchar(11) NOT NULL,
    Message varchar(1000) NOT NULL,
    Code_Store bigint NULL,
    Status bit NOT NULL,
    Date_Create datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.V_In_Out (
    Code_Sanad bigint NOT NULL PRIMARY KEY,
    Date_Sanad char(10) NOT NULL,
    Noe_Sanad varchar(20) NULL,
    Code_Product bigint NOT NULL,
    Code_P_Color smallint NULL,
    Code_Size tinyint NULL,
    Input smallint NOT NULL,
    OutPut smallint NOT NULL,
    ShortDescription varchar(20000) NULL,
    Code_WareHouse bigint NOT NULL,
    Code_User bigint NOT NULL,
    Code_Store bigint NULL
)
GO
CREATE TABLE dbo.V_IN_Out_Center (
    Code_Sanad bigint NOT NULL PRIMARY KEY,
    Date_Sanad char(10) NOT NULL,
    Noe_Sanad varchar(20) NULL,
    Code_Product bigint NOT NULL,
    Code_P_Color smallint NULL,
    Code_Size tinyint NULL,
    Input smallint NOT NULL,
    OutPut smallint NOT NULL,
    ShortDescription varchar(20000) NULL,
    Code_WareHouse bigint NOT NULL,
    Code_User bigint NOT NULL,
    Code_Store bigint NULL,
    Code_Provider bigint NULL
)
GO
CREATE TABLE dbo.V_IN_Out_Center_List (
    Code_Sanad bigint NOT NULL PRIMARY KEY,
    Date_Sanad char(10) NOT NULL,
    Noe_Sanad varchar(20) NULL,
    ShortDescription varchar(20000) NULL,
    Code_WareHouse bigint NOT NULL,
    Code_User bigint NOT NULL,
    Code_Store bigint NULL,
    Code_Provider bigint NULL
)
GO
CREATE TABLE dbo.W_Input (
    Code_W_Input bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ShortDescription varchar(20000) NULL,
    Code_Picture bigint NULL,
    Date_W_Input char(10) NOT NULL,
    Code_Factor bigint NOT NULL,
    DateClearance char(10) NULL,
    CodeClearance varchar(15) NULL,
    Code_Provider bigint NOT NULL,
    Code_User_Transferee bigint NULL,
    Code_WareHouse bigint NOT NULL,
    NEWID_Faktor bigint NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.W_Input_Items (
    ID_Input bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_W_Input bigint NOT NULL,
    Code_Product bigint NOT NULL,
    Num_Factor bigint NOT NULL,
    Num_Recive bigint NOT NULL,
    Serial varchar(50) NULL,
    Code_P_Color bigint NULL,
    Code_Size smallint NULL,
    NEWID_Faktor uniqueidentifier NULL,
    CONSTRAINT FK_W_Input_Items_Code_W_Input FOREIGN KEY (Code_W_Input) REFERENCES dbo.W_Input (Code_W_Input)
)
GO
CREATE TABLE dbo.W_Output (
    Code_W_Output bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ShortDescription varchar(20000) NULL,
    Date_W_Output char(10) NOT NULL,
    Code_Store bigint NOT NULL,
    Code_WareHouse bigint NOT NULL,
    Code_Factor bigint NOT NULL,
    NEWID_Faktor uniqueidentifier NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.W_Output_Items (
    ID_Output bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_W_Output bigint NOT NULL,
    Code_Product bigint NOT NULL,
    Num_Factor bigint NOT NULL,
    Serial varchar(50) NULL,
    Code_P_Color bigint NULL,
    Code_Size smallint NULL,
    NEWID_Faktor uniqueidentifier NULL,
    CONSTRAINT FK_W_Output_Items_Code_W_Output FOREIGN KEY (Code_W_Output) REFERENCES dbo.W_Output (Code_W_Output)
)
GO
CREATE TABLE dbo.W_Provider (
    Code_Provider bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_Provider varchar(100) NOT NULL,
    Name_EN varchar(100) NOT NULL,
    ShortDescription varchar(20000) NULL,
    Status bit NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.W_RequestPrice (
    Code_W_RequestPrice bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Date_W_RequestPrice char(10) NULL,
    ShortDescription varchar(20000) NULL,
    Code_Store bigint NULL,
    NEWID_Faktor uniqueidentifier NULL,
    Status tinyint NULL,
    Date_Create datetime NULL,
    Date_Update datetime NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NULL
)
GO
CREATE TABLE dbo.W_RequestPrice_Items (
    ID_RequestPrice bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_W_RequestPrice bigint NOT NULL,
    Code_Product bigint NOT NULL,
    PriceReq money NOT NULL,
    PriceOK money NULL,
    NEWID_Faktor image NULL,
    CONSTRAINT FK_W_RequestPrice_Items_Code_W_RequestPrice FOREIGN KEY (Code_W_RequestPrice) REFERENCES dbo.W_RequestPrice (Code_W_RequestPrice)
)
GO
CREATE TABLE dbo.W_Return (
    Code_W_Return bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_Picture bigint NULL,
    Date_W_Return char(10) NOT NULL,
    DateClearance char(10) NULL,
    Code_Store bigint NOT NULL,
    Code_Store_2 bigint NULL,
    Code_WareHouse bigint NOT NULL,
    NEWID_Faktor image NULL,
    ShortDescription varchar(20000) NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.W_Return_Items (
    ID_Return bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_W_Return bigint NOT NULL,
    Code_Product bigint NOT NULL,
    Num_Factor bigint NOT NULL,
    Num_Recive bigint NOT NULL,
    Serial varchar(50) NULL,
    Code_P_Color bigint NULL,
    Code_Size smallint NULL,
    NEWID_Faktor image NULL,
    CONSTRAINT FK_W_Return_Items_Code_W_Return FOREIGN KEY (Code_W_Return) REFERENCES dbo.W_Return (Code_W_Return)
)
GO
CREATE TABLE dbo.W_Transporter (
    Code_W_Transporter bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Name_W_Transporter varchar(100) NOT NULL,
    ShortDescription varchar(20000) NULL,
    Code_Picture bigint NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.W_Transport (
    Code_W_Transport bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ShortDescription varchar(20000) NULL,
    Date_W_Transport datetime NOT NULL,
    CodeClearance varchar(15) NULL,
    Code_W_Output bigint NOT NULL,
    Code_W_Transporter bigint NOT NULL,
    Code_Picture bigint NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NOT NULL,
    Save_Setting varchar(50) NOT NULL,
    CONSTRAINT FK_W_Transport_Code_W_Output FOREIGN KEY (Code_W_Output) REFERENCES dbo.W_Output (Code_W_Output),
    CONSTRAINT FK_W_Transport_Code_W_Transporter FOREIGN KEY (Code_W_Transporter) REFERENCES dbo.W_Transporter (Code_W_Transporter)
)
GO
CREATE TABLE dbo.WS_Input (
    Code_WS_Input bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_W_Output bigint NOT NULL,
    Date_W_Output datetime NOT NULL,
    Date_WS_Input datetime NULL,
    ShortDescription varchar(20000) NULL,
    Status tinyint NOT NULL,
    Date_Create datetime NOT NULL,
    Date_Update datetime NOT NULL,
    Code_User bigint NULL,
    Save_Setting varchar(50) NOT NULL
)
GO
CREATE TABLE dbo.WS_Input_Items (
    ID_Input bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code_WS_Input bigint NOT NULL,
    Code_Product bigint NOT NULL,
    Num_Factor bigint NOT NULL,
    Num_Recive bigint NOT NULL,
    Serial varchar(50) NULL,
    Code_P_Color bigint NULL,
    Code_Size decimal NULL,
    CONSTRAINT FK_WS_Input_Items_Code_WS_Input FOREIGN KEY (Code_WS_Input) REFERENCES dbo.WS_Input (Code_WS_Input)
)
GO
-- The working copies (Z_Name_TMP) that the item models edit before WS_Data_TMP_Save merges them back: the item table's columns,
-- the key a plain column (WS_Data_TMP_Insert copies the rows without it), no references.
CREATE TABLE dbo.D_Discount_Sub_TMP (
    ID_Discount bigint NULL,
    Code_D_Discount bigint NOT NULL,
    Code_Product bigint NULL,
    Code_P_Category bigint NULL,
    Code_Brand bigint NULL,
    NEWID_Faktor bigint NULL
)
GO
CREATE TABLE dbo.SH_NewPrice_Items_TMP (
    ID_NewPrice bigint NULL,
    Code_NewPrice bigint NOT NULL,
    Code_Product bigint NOT NULL,
    NewPrice money NULL,
    NEWID_Faktor bigint NULL
)
GO
CREATE TABLE dbo.SH_Order_Items_TMP (
    ID_Order bigint NULL,
    Code_Order bigint NOT NULL,
    Code_Product bigint NOT NULL,
    Quantity bigint NOT NULL,
    UnitPrice money NOT NULL,
    Discount money NOT NULL,
    ExtraDiscount real NOT NULL,
    Discount_Description varchar(100) NULL,
    PriceAmount money NOT NULL,
    Serial varchar(50) NULL,
    Code_P_Color bigint NULL,
    Code_Size real NULL,
    NEWID_Faktor uniqueidentifier NULL,
    Code_S_DiscountFaulty bigint NULL,
    Code_Picture bigint NULL
)
GO
CREATE TABLE dbo.W_Input_Items_TMP (
    ID_Input bigint NULL,
    Code_W_Input bigint NOT NULL,
    Code_Product bigint NOT NULL,
    Num_Factor bigint NOT NULL,
    Num_Recive bigint NOT NULL,
    Serial varchar(50) NULL,
    Code_P_Color bigint NULL,
    Code_Size smallint NULL,
    NEWID_Faktor uniqueidentifier NULL
)
GO
CREATE TABLE dbo.W_Output_Items_TMP (
    ID_Output bigint NULL,
    Code_W_Output bigint NOT NULL,
    Code_Product bigint NOT NULL,
    Num_Factor bigint NOT NULL,
    Serial varchar(50) NULL,
    Code_P_Color bigint NULL,
    Code_Size smallint NULL,
    NEWID_Faktor uniqueidentifier NULL
)
GO
CREATE TABLE dbo.W_RequestPrice_Items_TMP (
    ID_RequestPrice bigint NULL,
    Code_W_RequestPrice bigint NOT NULL,
    Code_Product bigint NOT NULL,
    PriceReq money NOT NULL,
    PriceOK money NULL,
    NEWID_Faktor image NULL
)
GO
CREATE TABLE dbo.W_Return_Items_TMP (
    ID_Return bigint NULL,
    Code_W_Return bigint NOT NULL,
    Code_Product bigint NOT NULL,
    Num_Factor bigint NOT NULL,
    Num_Recive bigint NOT NULL,
    Serial varchar(50) NULL,
    Code_P_Color bigint NULL,
    Code_Size smallint NULL,
    NEWID_Faktor image NULL
)
GO
-- The routines the code calls by name.
-- Get_Child: the name of a Sub_Child row (SL_Code columns).
CREATE FUNCTION dbo.Get_Child (@ID_SC bigint) RETURNS varchar(100)
AS
BEGIN
    RETURN (SELECT Name_SC FROM dbo.Sub_Child WHERE ID_SC = @ID_SC)
END
GO
-- Get_List_Full: the names of the Sub_Child rows whose ids a comma-separated list holds (SL_List_ columns).
CREATE FUNCTION dbo.Get_List_Full (@List varchar(200)) RETURNS varchar(4000)
AS
BEGIN
    RETURN (SELECT STRING_AGG(Name_SC, ',') FROM dbo.Sub_Child WHERE ',' + @List + ',' LIKE '%,' + LTRIM(ID_SC) + ',%')
END
GO
-- HashCode: the code that stands for a key in place of the key itself (Update_SQL with IS_Encrypt).
CREATE FUNCTION dbo.HashCode (@Name varchar(100), @Value bigint) RETURNS bigint
AS
BEGIN
    RETURN CHECKSUM(@Name, @Value)
END
GO
-- PR_Merg_Sync: merges the rows of a temporary copy (@Table_TMP) into a table by its key: newer rows only with @IS_Date,
-- the copy's own keys with @IS_Ident, and with @IS_Delete the table's rows the copy lacks (of the branch @Code_Shobe when @Column2 names its column).
CREATE PROCEDURE dbo.PR_Merg_Sync @Table_Name varchar(100), @Table_TMP varchar(100), @IS_Date bit, @IS_Ident bit, @IS_Delete bit, @Column2 varchar(100), @Code_Shobe int
AS
BEGIN
    DECLARE @PK varchar(100), @Columns varchar(max), @Update varchar(max), @SQL nvarchar(max)
    SELECT @PK = k.COLUMN_NAME FROM INFORMATION_SCHEMA.TABLE_CONSTRAINTS t INNER JOIN INFORMATION_SCHEMA.KEY_COLUMN_USAGE k ON k.CONSTRAINT_NAME = t.CONSTRAINT_NAME
        WHERE t.TABLE_NAME = @Table_Name AND t.CONSTRAINT_TYPE = 'PRIMARY KEY'
    SELECT @Columns = STRING_AGG(QUOTENAME(COLUMN_NAME), ','), @Update = STRING_AGG(QUOTENAME(COLUMN_NAME) + ' = F2.' + QUOTENAME(COLUMN_NAME), ',')
        FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = @Table_Name AND COLUMN_NAME <> @PK
    IF @IS_Ident = 1 SET @Columns = QUOTENAME(@PK) + ',' + @Columns
    SET @SQL = 'MERGE INTO ' + QUOTENAME(@Table_Name) + ' AS F1 USING ' + QUOTENAME(@Table_TMP) + ' AS F2 ON F1.' + QUOTENAME(@PK) + ' = F2.' + QUOTENAME(@PK)
        + ' WHEN MATCHED' + CASE WHEN @IS_Date = 1 THEN ' AND F2.Date_Update > F1.Date_Update' ELSE '' END + ' THEN UPDATE SET ' + @Update
        + ' WHEN NOT MATCHED THEN INSERT (' + @Columns + ') VALUES (F2.' + REPLACE(@Columns, ',', ',F2.') + ')'
        + CASE WHEN @IS_Delete = 1 THEN ' WHEN NOT MATCHED BY SOURCE' + CASE WHEN ISNULL(@Column2, '') <> '' THEN ' AND F1.' + QUOTENAME(@Column2) + ' = @Code_Shobe' ELSE '' END + ' THEN DELETE' ELSE '' END + ';'
    IF @IS_Ident = 1 SET @SQL = 'SET IDENTITY_INSERT ' + QUOTENAME(@Table_Name) + ' ON; ' + @SQL + ' SET IDENTITY_INSERT ' + QUOTENAME(@Table_Name) + ' OFF;'
    EXEC sp_executesql @SQL, N'@Code_Shobe int', @Code_Shobe = @Code_Shobe
END
GO
-- PR_List_Tablet: the sync records changed since the tablet's last check.
CREATE PROCEDURE dbo.PR_List_Tablet @Last_Check varchar(50)
AS
    SELECT * FROM dbo.S_Sync_Center WHERE Date_Update > @Last_Check ORDER BY Date_Update
GO
