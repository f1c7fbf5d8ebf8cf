-- The central settings database (recharge_setting) that the settings screens upload to and download from.
CREATE TABLE simsetting (ccode VARCHAR(50), clientname VARCHAR(255), circle VARCHAR(100), datee DATETIME, SimApplication VARCHAR(100),
  AppType VARCHAR(20), SenderId VARCHAR(100), PauseSetting VARCHAR(50), Stk VARCHAR(500));
CREATE TABLE ussdsetting (ccode VARCHAR(50), clientname VARCHAR(255), circle VARCHAR(100), datee DATETIME, UssdApplication VARCHAR(100),
  AppType VARCHAR(20), SmsFormat VARCHAR(500), SmsFrom VARCHAR(100), PauseSetting VARCHAR(50));
CREATE TABLE smssetting (ccode VARCHAR(50), clientname VARCHAR(255), circle VARCHAR(100), datee DATETIME, SmsApplication VARCHAR(100),
  AppType VARCHAR(20), SmsFormat VARCHAR(500), SmsTo VARCHAR(100), SmsFrom VARCHAR(100));
CREATE TABLE ussdstksetting (ccode VARCHAR(50), clientname VARCHAR(255), circle VARCHAR(100), datee DATETIME, UssdApplication VARCHAR(100),
  AppType VARCHAR(20), SmsFormat VARCHAR(500), SmsFrom VARCHAR(100), PauseSetting VARCHAR(50), AmtTag VARCHAR(100), MenuTag VARCHAR(100),
  OfferFormat VARCHAR(500), DynamicActive TINYINT(1), NotAllowedTag VARCHAR(255), SubMenu VARCHAR(255), AllowedAmt VARCHAR(255),
  NotAllowedAmt VARCHAR(255), AllowedKeyword VARCHAR(255), NotAllowedKeyword VARCHAR(255));
