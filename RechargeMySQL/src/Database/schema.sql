-- Schema of the recharge server's database: every table the program reads or writes, in the column order
-- that its positional inserts fix, and the rows it reads and never writes.
SET NAMES utf8mb4;

CREATE TABLE globalsettings (Id INT AUTO_INCREMENT PRIMARY KEY, KeyName VARCHAR(100) NOT NULL UNIQUE, Val VARCHAR(500) NOT NULL DEFAULT '');
CREATE TABLE smstemplate (TemplateName VARCHAR(100) PRIMARY KEY, TemplateValue TEXT);
CREATE TABLE userinfo (UName VARCHAR(100) PRIMARY KEY, UId VARCHAR(50), MobileNo VARCHAR(20), AlternateMob VARCHAR(20), Pin VARCHAR(20),
  City VARCHAR(100), Email VARCHAR(500), Limits INT DEFAULT 10, FailAttempt INT DEFAULT 5, TypeName VARCHAR(30), Parent VARCHAR(100),
  CreatedDate DATETIME, Balance DECIMAL(18,2) DEFAULT 0, BalanceCap DECIMAL(18,2) DEFAULT 0, IsActive TINYINT(1) DEFAULT 1,
  DoAccounting TINYINT(1) DEFAULT 1, AllowedService VARCHAR(500) DEFAULT '*', Sms TINYINT(1) DEFAULT 1, GprsApp TINYINT(1) DEFAULT 1,
  GprsWeb TINYINT(1) DEFAULT 0, Json TINYINT(1) DEFAULT 1, Api TINYINT(1) DEFAULT 0, Gtalk TINYINT(1) DEFAULT 0,
  NotAllowedService VARCHAR(500) DEFAULT '*', Json_Key VARCHAR(100) DEFAULT '*', GprsApp_Key VARCHAR(100) DEFAULT '*',
  Desktop_Key VARCHAR(100) DEFAULT '*', DMT_Balance DECIMAL(18,2) DEFAULT 0, DMT_BalanceCap DECIMAL(18,2) DEFAULT 0,
  DMT_Active TINYINT(1) DEFAULT 0, Address VARCHAR(255) DEFAULT '*', Company VARCHAR(255) DEFAULT '*', Aadhaar VARCHAR(50) DEFAULT '*',
  Panno VARCHAR(50) DEFAULT '*', GstNo VARCHAR(50) DEFAULT '*');
CREATE TABLE userdata (Id INT AUTO_INCREMENT PRIMARY KEY, UId VARCHAR(50), UName VARCHAR(100), MobileNo VARCHAR(20), TypeName VARCHAR(30),
  Parent VARCHAR(100), OrignalBalance DECIMAL(18,2), NewBalance DECIMAL(18,2), BalanceDiff DECIMAL(18,2), CreatedDate DATETIME);
CREATE TABLE rechargetable (AutoNo INT PRIMARY KEY, SimOrSMS VARCHAR(20), SendSMS VARCHAR(20), SMSTo VARCHAR(50), Service VARCHAR(100),
  SerType VARCHAR(20), Amount INT, Channel VARCHAR(20), Status VARCHAR(20), ChannelBalance VARCHAR(50), SimBalance VARCHAR(50),
  RequestDuration VARCHAR(50), ResponseDuration VARCHAR(50), ProcessTime DATETIME, SimTransID VARCHAR(100), TransID VARCHAR(100),
  ClientTransID VARCHAR(100), SMSText TEXT, SMSFrom VARCHAR(100), CurTime DATETIME, UserName VARCHAR(100), RechargeMobileNo VARCHAR(20),
  ReProcess_Count INT DEFAULT 0, Source VARCHAR(20), IpAddress VARCHAR(50), Auth_Key VARCHAR(100));
CREATE TABLE notify (AutoNo INT PRIMARY KEY, ReadMsg TINYINT(1), Response TEXT);
CREATE TABLE received (AutoNo INT PRIMARY KEY, MobileNo VARCHAR(100), Message TEXT, CreatedDtTime DATETIME, Channel VARCHAR(20), ReadMsg TINYINT(1));
CREATE TABLE creditdetail (AutoNo INT PRIMARY KEY, UserName VARCHAR(100), PaymentType VARCHAR(20), CreditType VARCHAR(20), DebitFromUser VARCHAR(100),
  Amount DECIMAL(18,2), CurrentBalance DECIMAL(18,2), Remark TEXT, RechargeId INT, CreatedByUser VARCHAR(100), CreatedDate DATETIME);
CREATE TABLE debitdetail (AutoNo INT PRIMARY KEY, UserName VARCHAR(100), PaymentType VARCHAR(20), DebitType VARCHAR(20), CreditToUser VARCHAR(100),
  Amount DECIMAL(18,2), CurrentBalance DECIMAL(18,2), Remark TEXT, RechargeId INT, CreatedByUser VARCHAR(100), CreatedDate DATETIME);
CREATE TABLE crdrdetail (AutoNo INT PRIMARY KEY, UserName VARCHAR(100), PaymentType VARCHAR(20), CreditType VARCHAR(20), Amount DECIMAL(18,2),
  CrName VARCHAR(100), DrName VARCHAR(100), CrOBal DECIMAL(18,2), CrCBal DECIMAL(18,2), DrOBal DECIMAL(18,2), DrCBal DECIMAL(18,2),
  Source VARCHAR(20), IpAddress VARCHAR(50), CreatedDate DATETIME, Auth_Key VARCHAR(100), invoice_no VARCHAR(100), invoice_url VARCHAR(255));
CREATE TABLE crdrdetail_dmtf LIKE crdrdetail;
CREATE TABLE baltally (AutoNo INT PRIMARY KEY, OpenBal INT, NewBal INT, UnusedBal INT, UsedBal INT, Diff INT, CloseBal INT, CurTime DATETIME);
CREATE TABLE balancecap (TypeName VARCHAR(30) PRIMARY KEY, Balance DECIMAL(18,2));
CREATE TABLE bankdetails (Id INT AUTO_INCREMENT PRIMARY KEY, Banker VARCHAR(100), BankName VARCHAR(100), IFSCCode VARCHAR(50), AccountNo VARCHAR(50));
CREATE TABLE channelbalance (ChannelId VARCHAR(20) PRIMARY KEY, Balance DECIMAL(18,2) DEFAULT 0, AllowedAmnt VARCHAR(255), NtAllowedAmnt VARCHAR(255),
  Min VARCHAR(20), Max VARCHAR(20), AllowedUsers VARCHAR(255), Delay VARCHAR(20), Series VARCHAR(255), NtAllowedSeries VARCHAR(255), Active VARCHAR(20));
CREATE TABLE cominfo (Channel VARCHAR(20) PRIMARY KEY, SimSms VARCHAR(20), SimApp VARCHAR(255), SettingName VARCHAR(100), ComPort VARCHAR(50),
  Balance VARCHAR(50), InboundCarrier TINYINT(1), Outbound_Carrier TINYINT(1), Rejaction_2digit TINYINT(1), Enable_Addrange TINYINT(1),
  Modem VARCHAR(100), Account VARCHAR(100), Pre_Paid TINYINT(1), AccountPassword VARCHAR(100), Field14 VARCHAR(20), Field15 VARCHAR(20),
  Field16 VARCHAR(20), Field17 VARCHAR(20));
CREATE TABLE comportsetting (Comport VARCHAR(20) PRIMARY KEY, BaudRate VARCHAR(20), Parity VARCHAR(50), DataBits VARCHAR(20), StopBits VARCHAR(50), HndShake VARCHAR(50));
CREATE TABLE portsetting (PortName VARCHAR(20) PRIMARY KEY, HttpPort VARCHAR(10));
CREATE TABLE ipaddressinfo (ipaddress VARCHAR(50));
CREATE TABLE backup (Path VARCHAR(500), MySqlCommand VARCHAR(500));
CREATE TABLE globalservice (Service VARCHAR(100) PRIMARY KEY, ShortName VARCHAR(50), RR INT, STV INT, BP INT, PP INT, DTH INT);
CREATE TABLE simsetting (SettingName VARCHAR(100), SimApplication VARCHAR(100), AppType VARCHAR(20), SenderID VARCHAR(100), PauseSetting VARCHAR(50), Stk VARCHAR(500));
CREATE TABLE ussdsetting (SettingName VARCHAR(100), UssdApplication VARCHAR(100), AppType VARCHAR(20), SMSFormat VARCHAR(500), SMSFrom VARCHAR(100), PauseSetting VARCHAR(50));
CREATE TABLE ussdstksetting (SettingName VARCHAR(100), UssdApplication VARCHAR(100), AppType VARCHAR(20), SMSFormat VARCHAR(500), SMSFrom VARCHAR(100),
  PauseSetting VARCHAR(50), AmtTag VARCHAR(100), MenuTag VARCHAR(100), OfferFormat VARCHAR(500), DynamicActive TINYINT(1), NotAllowedTag VARCHAR(255),
  SubMenu VARCHAR(255), AllowedAmt VARCHAR(255), NotAllowedAmt VARCHAR(255), AllowedKeyword VARCHAR(255), NotAllowedKeyword VARCHAR(255),
  Regexx VARCHAR(500), RegexActive TINYINT(1));
CREATE TABLE smssetting (SettingName VARCHAR(100), SMSApplication VARCHAR(100), AppType VARCHAR(20), SmsFormat VARCHAR(500), SmsTo VARCHAR(100), SmsFrom VARCHAR(100));
CREATE TABLE gtalksetting LIKE smssetting;
CREATE TABLE yahoosetting LIKE smssetting;
CREATE TABLE fbsetting LIKE smssetting;
CREATE TABLE rechargeapisetting (SettingName VARCHAR(100), SmsApplication VARCHAR(100), AppType VARCHAR(20), Logic VARCHAR(100), Url VARCHAR(500),
  Uname VARCHAR(100), Pword VARCHAR(100), ApiFrom VARCHAR(100));
CREATE TABLE zalnolio (SettingName VARCHAR(100), Service VARCHAR(100), AppType VARCHAR(20), RgName VARCHAR(100), RgMob VARCHAR(20), RgPin VARCHAR(20), RgFrom VARCHAR(100));
CREATE TABLE messageparser (Service VARCHAR(100), SuccessGrammer VARCHAR(500), SuccessMessage TEXT, SuccessPhrase VARCHAR(500), FailGrammer VARCHAR(500),
  FailMessage TEXT, FailPhrase VARCHAR(500), ServiceDownGrammer VARCHAR(500), ServiceDownMessage TEXT, ServiceDownPhrase VARCHAR(500));
CREATE TABLE extra_message_parser (ChannelId VARCHAR(20), Service VARCHAR(100), Rr_To_Stv VARCHAR(20), Stv_To_Rr VARCHAR(20));
CREATE TABLE success_message (id INT AUTO_INCREMENT PRIMARY KEY, message TEXT, channel VARCHAR(20), sender VARCHAR(100));
CREATE TABLE fail_message LIKE success_message;
CREATE TABLE generalresponse (keyword VARCHAR(255), channelno VARCHAR(20), ApiFrom VARCHAR(100));
CREATE TABLE preussdsetting (UssdApplication VARCHAR(100), AppType VARCHAR(20), UssdFormat VARCHAR(500), PauseSetting VARCHAR(50), RechargeAmt VARCHAR(255), UssdActive TINYINT(1));
CREATE TABLE preussdstksetting LIKE preussdsetting;
CREATE TABLE presms (SmsApplication VARCHAR(100), AppType VARCHAR(20), SmsFormat VARCHAR(500), SmsTo VARCHAR(100), RechargeAmt VARCHAR(255), SmsActive TINYINT(1));
CREATE TABLE quantum (ServiceApplication VARCHAR(100), AppType VARCHAR(20), Min VARCHAR(20), Max VARCHAR(20), AllowedQuantum VARCHAR(500),
  NotAllowedQuantum VARCHAR(500), MinMobLength VARCHAR(10), MaxMobLength VARCHAR(10));
CREATE TABLE service_down (User VARCHAR(100), Service VARCHAR(100), AppType VARCHAR(20), Active TINYINT(1));
CREATE TABLE fail_key (Keyy VARCHAR(255));
CREATE TABLE personalnotification (UName VARCHAR(100), ApiSuccess VARCHAR(500), ApiFail VARCHAR(500), Source VARCHAR(20));
CREATE TABLE offersettings (SimApplication VARCHAR(100), ShortCode VARCHAR(50), Offer VARCHAR(500));
CREATE TABLE couponsetting (SettingName VARCHAR(100), Service VARCHAR(100), Type VARCHAR(20), CouponMode VARCHAR(50), Format VARCHAR(500),
  CTo VARCHAR(100), CFrom VARCHAR(100), PauseSetting VARCHAR(50), SmsVia VARCHAR(50));
CREATE TABLE couponentry (AutoNo INT PRIMARY KEY, Service VARCHAR(100), Type VARCHAR(20), Amount INT, VoucherNo VARCHAR(100), SrNo VARCHAR(100),
  Status VARCHAR(20), CDateTime DATETIME NULL, RechargeID VARCHAR(50), CouponRemark TEXT, Remark TEXT);
CREATE TABLE surplus (User VARCHAR(100), Service VARCHAR(100), AppType VARCHAR(20), Flat TINYINT(1), Perc TINYINT(1), Commision VARCHAR(20),
  MinValuee INT, MaxValuee INT, Active TINYINT(1));
CREATE TABLE surplus_dmt LIKE surplus;
CREATE TABLE extracommision (User VARCHAR(100), Service VARCHAR(100), AppType VARCHAR(20), Flat TINYINT(1), Perc TINYINT(1), Commision VARCHAR(20),
  Quantum VARCHAR(500) DEFAULT '*', Active TINYINT(1));
CREATE TABLE reprocess (ChannelId VARCHAR(20), Timeout TINYINT(1), InProcess TINYINT(1), Timeout_Time VARCHAR(20), InProcess_Time VARCHAR(20),
  Timeout_Buffer VARCHAR(20), InProcess_Buffer VARCHAR(20), InProcess_Fail TINYINT(1), InProcess_Fail_Time VARCHAR(20), InProcess_Fail_Buffer VARCHAR(20),
  Timeout_Succ TINYINT(1), Timeout_Succ_Time VARCHAR(20), Timeout_Succ_Buffer VARCHAR(20), Timeout_Fail TINYINT(1), Timeout_Fail_Time VARCHAR(20),
  Timeout_Fail_Buffer VARCHAR(20), Active TINYINT(1));
CREATE TABLE rechargeparam (Name VARCHAR(100), Val VARCHAR(100));
CREATE TABLE rechargeparamsetting (Channel VARCHAR(20), RR TINYINT, STV TINYINT, DTH TINYINT, PP TINYINT, BP TINYINT);
CREATE TABLE settings (Name VARCHAR(100), Val VARCHAR(500), Extra VARCHAR(100));
CREATE TABLE mobilecircle (Circle VARCHAR(100), Series VARCHAR(500));
CREATE TABLE purchasesettings (MobileNo VARCHAR(20), Keyword VARCHAR(255));
CREATE TABLE incometable (Service VARCHAR(100), AppType VARCHAR(20), Purchase DECIMAL(10,2), Sell DECIMAL(10,2));
CREATE TABLE complaindetail (AutoNo INT PRIMARY KEY, RechargeId INT, Status VARCHAR(20), ComplaintRemark TEXT, ResolveRemark TEXT, CreatedBy VARCHAR(100),
  ComplaintDate DATETIME, ResolvedDate DATETIME NULL);
CREATE TABLE archive_data (Details VARCHAR(20) PRIMARY KEY, Archivee TINYINT(1), Deletee TINYINT(1), Days INT);
CREATE TABLE archive_delete (Details VARCHAR(20) PRIMARY KEY, Deletee TINYINT(1), Days INT);
CREATE TABLE offer_cross_check (autono INT AUTO_INCREMENT PRIMARY KEY, service VARCHAR(100), sertype VARCHAR(20), offer TEXT, amount VARCHAR(50),
  amount1 VARCHAR(50), amount2 VARCHAR(50), amount3 VARCHAR(50), amount4 VARCHAR(50));
CREATE TABLE offer_cross_check_active (service VARCHAR(100) PRIMARY KEY, active TINYINT(1));
CREATE TABLE flip_recharge_rule (service VARCHAR(100), ser_type VARCHAR(20), rule VARCHAR(255), active TINYINT(1));
CREATE TABLE flip_recharge_rule_cross_check (service VARCHAR(100), ser_type VARCHAR(20), Amount VARCHAR(50), active TINYINT(1));

-- Archives mirror their live tables.
CREATE TABLE archived_rechargetable LIKE rechargetable;
CREATE TABLE archived_received LIKE received;
CREATE TABLE archived_notify LIKE notify;
CREATE TABLE archived_creditdetail LIKE creditdetail;
CREATE TABLE archived_debitdetail LIKE debitdetail;
CREATE TABLE archived_crdrdetail LIKE crdrdetail;

-- Nothing writes dailystatement: its rows are the credit and debit ledgers, one row per movement.
CREATE VIEW dailystatement AS
  SELECT CreatedDate AS Date, UserName AS Name, 'Cr' AS TransType, CreditType AS Type, Amount AS Amnt,
         CurrentBalance - Amount AS OpeningBalance, CurrentBalance AS ClosingBalance FROM creditdetail
  UNION ALL
  SELECT CreatedDate, UserName, 'Dr', DebitType, Amount, CurrentBalance + Amount, CurrentBalance FROM debitdetail;
CREATE VIEW archived_dailystatement AS
  SELECT CreatedDate AS Date, UserName AS Name, 'Cr' AS TransType, CreditType AS Type, Amount AS Amnt,
         CurrentBalance - Amount AS OpeningBalance, CurrentBalance AS ClosingBalance FROM archived_creditdetail
  UNION ALL
  SELECT CreatedDate, UserName, 'Dr', DebitType, Amount, CurrentBalance + Amount, CurrentBalance FROM archived_debitdetail;

-- Rows the code reads and nothing writes, with plain working defaults.
INSERT INTO globalsettings (KeyName, Val) VALUES
  ('InputChannel', '1'), ('NotifyVia', 'Sms'), ('NotifyTimeout', '30'), ('LimitCount', '100'), ('PingInterval', '60'),
  ('API1', ''), ('API2', ''), ('PasswordType', 'N'), ('OTP', 'False'), ('Minute', '-5'), ('CsvPath', 'UserBackup'),
  ('CreateDealersUser', 'True'), ('CheckDayTimeMinute', '5'), ('UserInfoTimerActive', 'False'), ('UserInfoTime', '60'),
  ('TfrLimit', '100000'), ('TfrActive', 'True'), ('RetLimit', '100000'), ('RetActive', 'True'), ('ServerUploadUrl', ''),
  ('ServerUploadInterval', '60'), ('ServerUploadActive', 'False'), ('FailAttempt', '5'), ('EnterTxid', 'False'),
  ('DisableS2F', 'False'), ('DisableF2S', 'False'), ('ActiveJsonWeb', 'True'), ('CheckIP', 'False'),
  ('InternetUrl4rmSettting', ''), ('AndroidUrl', ''), ('AndroidUrlActive', 'False'), ('JsonUrl', ''), ('JsonUrlActive', 'False'),
  ('SmsSucccResp', 'True'), ('SmsFaillResp', 'True'), ('ApiSucccResp', 'True'), ('ApiFaillResp', 'True'),
  ('GprsAppSucccResp', 'True'), ('GprsAppFaillResp', 'True'), ('GprsWebSucccResp', 'True'), ('GprsWebFaillResp', 'True'),
  ('JsonSucccResp', 'True'), ('JsonFaillResp', 'True'), ('MessengerSucccResp', 'True'), ('MessengerFaillResp', 'True');
INSERT INTO smstemplate VALUES
  ('UserCreated', 'Dear <USERNAME>, your account is created. UserID=<UID> Mobile=<MOBILENO> PIN=<PINNO>'),
  ('UserCreatedParent', 'User <USERNAME> (<MOBILENO>) is created under your account.'),
  ('PaymentCredit', 'Rs <AMOUNT> credited to <USERNAME>. Balance <BALANCE>'),
  ('PaymentCreditDmt', 'Rs <AMOUNT> DMT credited to <USERNAME>. Balance <BALANCE>'),
  ('PaymentDebit', 'Rs <AMOUNT> debited from <USERNAME>. Balance <BALANCE>'),
  ('PaymentDebitDmt', 'Rs <AMOUNT> DMT debited from <USERNAME>. Balance <BALANCE>'),
  ('RevertCredit', 'Rs <AMOUNT> reverted to <USERNAME>. Balance <BALANCE>'),
  ('RevertCreditDmt', 'Rs <AMOUNT> DMT reverted to <USERNAME>. Balance <BALANCE>'),
  ('RevertDebit', 'Rs <AMOUNT> reverted from <USERNAME>. Balance <BALANCE>'),
  ('RevertDebitDmt', 'Rs <AMOUNT> DMT reverted from <USERNAME>. Balance <BALANCE>'),
  ('RechargeSuccess', '<SERVICE> <MOBILENO> Rs <AMOUNT> Success TrID <TRID> Bal <BALANCE> <DATE>'),
  ('RechargeFail', '<SERVICE> <MOBILENO> Rs <AMOUNT> Failed TrID <TRID> Bal <BALANCE> <DATE>'),
  ('NotificationSuccess', '<SERVICE> <MOBILENO> Rs <AMOUNT> SUCCESS TRID <TRID> BAL <BALANCE>'),
  ('NotificationFail', '<SERVICE> <MOBILENO> Rs <AMOUNT> FAILED TRID <TRID> BAL <BALANCE>'),
  ('OTP', 'Your OTP is <OTP>');
INSERT INTO portsetting VALUES ('Port2', '8292');
INSERT INTO userinfo (UName, UId, MobileNo, AlternateMob, Pin, City, Email, TypeName, Parent, CreatedDate)
  VALUES ('admin', '1001', '9000000000', '9000000000', '1234', '*', '*', 'Admin', 'admin', NOW());
INSERT INTO archive_data VALUES ('CrDr', 0, 0, 30), ('Cr', 0, 0, 30), ('Dr', 0, 0, 30), ('Inbox', 0, 0, 30), ('Recharge', 0, 0, 30);
INSERT INTO archive_delete VALUES ('CrDr', 0, 90), ('Cr', 0, 90), ('Dr', 0, 90), ('Inbox', 0, 90), ('Recharge', 0, 90);
INSERT INTO balancecap VALUES ('Distributor', 0), ('Dealer', 0), ('User', 0);

-- The R-offer message settings of frmR_Offer_Message_Setting: per service, the phrases ("||"), grammars ("|") and
-- sender ids (",") that frmR_Offer_Calculation searches the inbox with.
CREATE TABLE offer_commission (Service VARCHAR(100) PRIMARY KEY, Phrase TEXT, Grammar TEXT, SenderId VARCHAR(500));
