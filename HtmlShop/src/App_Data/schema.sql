-- The shop's tables (MariaDB / MySQL). Install runs this file on a new shop; each statement
-- ends with a semicolon at the end of its line.

-- Administrators: password is the MD5 of the password (32 lowercase hex digits).
CREATE TABLE IF NOT EXISTS HtmlShop_Admin (
  id INT AUTO_INCREMENT PRIMARY KEY,
  username VARCHAR(50) NOT NULL UNIQUE,
  password VARCHAR(32) NOT NULL,
  flag VARCHAR(255) NOT NULL DEFAULT '',
  LoginCount INT NOT NULL DEFAULT 0,
  LastLoginIP VARCHAR(50) NOT NULL DEFAULT '',
  LastLoginTime DATETIME NULL,
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- The shop settings that _System_SystemConfig loads, one row a setting. The automatic messages
-- (MsgSet) are the rows MsgSet0 to MsgSet10.
CREATE TABLE IF NOT EXISTS HtmlShop_Config (
  Name VARCHAR(50) NOT NULL PRIMARY KEY,
  Value TEXT NOT NULL
);

-- Product categories: ParentStr lists the ancestors' classids ("0" for a top category, else
-- "0,3,7"); SortID orders categories among their siblings; ProNum counts their products.
CREATE TABLE IF NOT EXISTS HtmlShop_Class (
  classid INT AUTO_INCREMENT PRIMARY KEY,
  ClassName VARCHAR(100) NOT NULL,
  ParentID INT NOT NULL DEFAULT 0,
  ParentStr VARCHAR(255) NOT NULL DEFAULT '0',
  Depth INT NOT NULL DEFAULT 0,
  SortID INT NOT NULL DEFAULT 0,
  ClassSeo VARCHAR(100) NOT NULL DEFAULT '',
  ProNum INT NOT NULL DEFAULT 0
);

-- Brands (trademarks): follows orders them in lists.
CREATE TABLE IF NOT EXISTS HtmlShop_Mark (
  Markid INT AUTO_INCREMENT PRIMARY KEY,
  MarkName VARCHAR(100) NOT NULL DEFAULT '',
  follows INT NOT NULL DEFAULT 0
);

-- Products: Markid is the brand, Price0 to Price3 the four prices that PriceName names, Score and
-- Point what a buyer earns, Kind 0 an ordinary product and 1 a card product (sold as rows of
-- HtmlShop_Card), Hide 1 keeps it off the shop, NeedInfo the info a buyer must give, AddInfo the
-- extras a buyer may add, Content the description, Sold the count sold, totalhits the views.
CREATE TABLE IF NOT EXISTS HtmlShop_Product (
  pro_id INT AUTO_INCREMENT PRIMARY KEY,
  classid INT NOT NULL DEFAULT 0,
  ProNo VARCHAR(50) NOT NULL DEFAULT '',
  ProName VARCHAR(200) NOT NULL DEFAULT '',
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  Markid INT NOT NULL DEFAULT 0,
  TitleColor VARCHAR(20) NOT NULL DEFAULT '',
  Price0 DECIMAL(12,2) NOT NULL DEFAULT 0,
  Price1 DECIMAL(12,2) NOT NULL DEFAULT 0,
  Price2 DECIMAL(12,2) NOT NULL DEFAULT 0,
  Price3 DECIMAL(12,2) NOT NULL DEFAULT 0,
  Score INT NOT NULL DEFAULT 0,
  Point INT NOT NULL DEFAULT 0,
  Stock INT NOT NULL DEFAULT 0,
  Picture VARCHAR(255) NOT NULL DEFAULT '',
  OtherPic TEXT NOT NULL DEFAULT '',
  Kind INT NOT NULL DEFAULT 0,
  Hide INT NOT NULL DEFAULT 0,
  NeedInfo TEXT NOT NULL DEFAULT '',
  AddInfo TEXT NOT NULL DEFAULT '',
  Content TEXT NOT NULL DEFAULT '',
  remark TEXT NOT NULL DEFAULT '',
  Sold INT NOT NULL DEFAULT 0,
  totalhits INT NOT NULL DEFAULT 0
);

-- Cards of card products: ProID is the product, state 0 unsold and 1 sold, sid the order that
-- got the card.
CREATE TABLE IF NOT EXISTS HtmlShop_Card (
  cid INT AUTO_INCREMENT PRIMARY KEY,
  ProID INT NOT NULL DEFAULT 0,
  CardNo VARCHAR(100) NOT NULL DEFAULT '',
  CardPass VARCHAR(100) NOT NULL DEFAULT '',
  CardInfo VARCHAR(255) NOT NULL DEFAULT '',
  CardType INT NOT NULL DEFAULT 0,
  state INT NOT NULL DEFAULT 0,
  sid VARCHAR(50) NOT NULL DEFAULT '',
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- Recharge cards: ChargeMoney goes into a member's deposit, state 0 unused and 1 used, InDate the
-- day the batch was made.
CREATE TABLE IF NOT EXISTS HtmlShop_ChargeCard (
  cid INT AUTO_INCREMENT PRIMARY KEY,
  ChargeNo VARCHAR(100) NOT NULL DEFAULT '',
  ChargePass VARCHAR(100) NOT NULL DEFAULT '',
  ChargeMoney DECIMAL(12,2) NOT NULL DEFAULT 0,
  ChargeType INT NOT NULL DEFAULT 0,
  ChargeInfo VARCHAR(255) NOT NULL DEFAULT '',
  state INT NOT NULL DEFAULT 0,
  InDate DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- Orders: state 0 new, 1 confirmed, 2 paid, 3 sent, 4 received (done), 5 cancelled,
-- 6 drawn back. SumPay is the goods' sum, dway the delivery way (deliveryid) and dfee its fee,
-- PayAll = SumPay + dfee + adjust, RealPay what was paid, DPway the payment way, utype the
-- buyer's grade when ordering, aid the auction the order came from (0 none), POPer the member
-- whose link brought the buyer, AwardSet 1 once score and points are awarded, OrderLog the log.
CREATE TABLE IF NOT EXISTS HtmlShop_Order (
  id INT AUTO_INCREMENT PRIMARY KEY,
  sid VARCHAR(50) NOT NULL UNIQUE,
  username VARCHAR(50) NOT NULL DEFAULT '',
  state INT NOT NULL DEFAULT 0,
  SumPay DECIMAL(12,2) NOT NULL DEFAULT 0,
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  SendTime DATETIME NULL,
  DoneTime DATETIME NULL,
  Dname VARCHAR(50) NOT NULL DEFAULT '',
  Dprovince VARCHAR(50) NOT NULL DEFAULT '',
  Dcity VARCHAR(50) NOT NULL DEFAULT '',
  Daddress VARCHAR(255) NOT NULL DEFAULT '',
  Dpostcode VARCHAR(20) NOT NULL DEFAULT '',
  Dtel VARCHAR(50) NOT NULL DEFAULT '',
  dway INT NOT NULL DEFAULT 0,
  dfee DECIMAL(12,2) NOT NULL DEFAULT 0,
  adjust DECIMAL(12,2) NOT NULL DEFAULT 0,
  PayAll DECIMAL(12,2) NOT NULL DEFAULT 0,
  RealPay DECIMAL(12,2) NOT NULL DEFAULT 0,
  DPway VARCHAR(50) NOT NULL DEFAULT '',
  utype INT NOT NULL DEFAULT 0,
  aid INT NOT NULL DEFAULT 0,
  POPer VARCHAR(50) NOT NULL DEFAULT '',
  AwardSet INT NOT NULL DEFAULT 0,
  message TEXT NOT NULL DEFAULT '',
  adminsay TEXT NOT NULL DEFAULT '',
  OrderLog TEXT NOT NULL DEFAULT ''
);

-- The goods lines of an order (sid): ProNo and ProName as they were when ordered, ProNum the
-- count, YourPrice the member's unit price, ProNeedInfo and ProAddInfo what the buyer gave and
-- chose, ProSecret the cards a card product gave, ProSendType 1 once sent, ProDrawBack 1 once
-- drawn back.
CREATE TABLE IF NOT EXISTS HtmlShop_OrderGoods (
  id INT AUTO_INCREMENT PRIMARY KEY,
  sid VARCHAR(50) NOT NULL DEFAULT '',
  ProID INT NOT NULL DEFAULT 0,
  ProNo VARCHAR(50) NOT NULL DEFAULT '',
  ProName VARCHAR(200) NOT NULL DEFAULT '',
  ProNum INT NOT NULL DEFAULT 1,
  YourPrice DECIMAL(12,2) NOT NULL DEFAULT 0,
  ProNeedInfo TEXT NOT NULL DEFAULT '',
  ProAddInfo TEXT NOT NULL DEFAULT '',
  ProSecret TEXT NOT NULL DEFAULT '',
  ProSendType INT NOT NULL DEFAULT 0,
  ProDrawBack INT NOT NULL DEFAULT 0
);

-- Coupons: c_type 0 takes c_price off, 1 takes the c_discount percent (95 pays 95%), c_used 1
-- once used, c_date the last day it may be used.
CREATE TABLE IF NOT EXISTS HtmlShop_Coupon (
  id INT AUTO_INCREMENT PRIMARY KEY,
  c_no VARCHAR(50) NOT NULL UNIQUE,
  c_type INT NOT NULL DEFAULT 0,
  c_price DECIMAL(12,2) NOT NULL DEFAULT 0,
  c_discount INT NOT NULL DEFAULT 100,
  c_used INT NOT NULL DEFAULT 0,
  c_date DATETIME NULL,
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- Member grades: Discount is the percent a member of the grade pays (95 pays 95%), PriceShow the
-- price (0 to 3, as PriceName) shown to it. Grade 0 is the one the settings give (Discount0,
-- PriceNo0).
CREATE TABLE IF NOT EXISTS HtmlShop_Grade (
  id INT AUTO_INCREMENT PRIMARY KEY,
  GradeName VARCHAR(50) NOT NULL DEFAULT '',
  Discount INT NOT NULL DEFAULT 100,
  PriceShow INT NOT NULL DEFAULT 0
);

-- Members: password is the MD5 of the password, grade a row of HtmlShop_Grade, vipuser 1 for a
-- VIP, Deposit the money held, Recommender the member who brought this one, UserIM the IM contact,
-- Dname to Dtel the delivery info, UserPrivate the admin's private notes.
CREATE TABLE IF NOT EXISTS HtmlShop_User (
  userid INT AUTO_INCREMENT PRIMARY KEY,
  username VARCHAR(50) NOT NULL UNIQUE,
  password VARCHAR(32) NOT NULL DEFAULT '',
  RealName VARCHAR(50) NOT NULL DEFAULT '',
  email VARCHAR(100) NOT NULL DEFAULT '',
  grade INT NOT NULL DEFAULT 0,
  vipuser INT NOT NULL DEFAULT 0,
  Score INT NOT NULL DEFAULT 0,
  Point INT NOT NULL DEFAULT 0,
  Deposit DECIMAL(12,2) NOT NULL DEFAULT 0,
  Recommender VARCHAR(50) NOT NULL DEFAULT '',
  UserIM VARCHAR(100) NOT NULL DEFAULT '',
  Dname VARCHAR(50) NOT NULL DEFAULT '',
  Dprovince VARCHAR(50) NOT NULL DEFAULT '',
  Dcity VARCHAR(50) NOT NULL DEFAULT '',
  Daddress VARCHAR(255) NOT NULL DEFAULT '',
  Dpostcode VARCHAR(20) NOT NULL DEFAULT '',
  Dtel VARCHAR(50) NOT NULL DEFAULT '',
  UserPrivate TEXT NOT NULL DEFAULT '',
  RegTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- The account log: owner is the member, mtype the account (0 deposit, 1 score, 2 points),
-- InAmount or OutAmount what went in or out, kind the index in StrInKind or StrOutKind.
CREATE TABLE IF NOT EXISTS HtmlShop_InOut (
  id INT AUTO_INCREMENT PRIMARY KEY,
  owner VARCHAR(50) NOT NULL DEFAULT '',
  mtype INT NOT NULL DEFAULT 0,
  InAmount DECIMAL(12,2) NOT NULL DEFAULT 0,
  OutAmount DECIMAL(12,2) NOT NULL DEFAULT 0,
  kind INT NOT NULL DEFAULT 0,
  remark VARCHAR(255) NOT NULL DEFAULT '',
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- Site messages: owner is the member, mtype 0 from the shop to the member and 1 from the member
-- to the shop, reviewid the message a reply answers (0 for none), FromName who sent it.
CREATE TABLE IF NOT EXISTS HtmlShop_Message (
  id INT AUTO_INCREMENT PRIMARY KEY,
  owner VARCHAR(50) NOT NULL DEFAULT '',
  mtype INT NOT NULL DEFAULT 0,
  title VARCHAR(200) NOT NULL DEFAULT '',
  content TEXT NOT NULL DEFAULT '',
  reviewid INT NOT NULL DEFAULT 0,
  FromName VARCHAR(50) NOT NULL DEFAULT '',
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- News categories: follows orders them.
CREATE TABLE IF NOT EXISTS HtmlShop_NewsClass (
  classid INT AUTO_INCREMENT PRIMARY KEY,
  ClassName VARCHAR(100) NOT NULL DEFAULT '',
  follows INT NOT NULL DEFAULT 0
);

-- News: classid is a row of HtmlShop_NewsClass.
CREATE TABLE IF NOT EXISTS HtmlShop_News (
  newsid INT AUTO_INCREMENT PRIMARY KEY,
  classid INT NOT NULL DEFAULT 0,
  title VARCHAR(200) NOT NULL DEFAULT '',
  TitleColor VARCHAR(20) NOT NULL DEFAULT '',
  content TEXT NOT NULL DEFAULT '',
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- Friend links: Picture is the link's logo, follows orders them.
CREATE TABLE IF NOT EXISTS HtmlShop_Link (
  linkid INT AUTO_INCREMENT PRIMARY KEY,
  LinkName VARCHAR(100) NOT NULL DEFAULT '',
  LinkUrl VARCHAR(255) NOT NULL DEFAULT '',
  Picture VARCHAR(255) NOT NULL DEFAULT '',
  follows INT NOT NULL DEFAULT 0
);

-- Votes: style 0 lets a voter pick one option, 1 several.
CREATE TABLE IF NOT EXISTS HtmlShop_Vote (
  id INT AUTO_INCREMENT PRIMARY KEY,
  title VARCHAR(200) NOT NULL DEFAULT '',
  style INT NOT NULL DEFAULT 0,
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- The options of a vote (voteid), with dscount the votes each got.
CREATE TABLE IF NOT EXISTS HtmlShop_VoteOption (
  id INT AUTO_INCREMENT PRIMARY KEY,
  voteid INT NOT NULL DEFAULT 0,
  title VARCHAR(200) NOT NULL DEFAULT '',
  dscount INT NOT NULL DEFAULT 0
);

-- Guestbook entries: reply is the shop's answer ('' while unanswered).
CREATE TABLE IF NOT EXISTS HtmlShop_GuestBook (
  id INT AUTO_INCREMENT PRIMARY KEY,
  username VARCHAR(50) NOT NULL DEFAULT '',
  title VARCHAR(200) NOT NULL DEFAULT '',
  content TEXT NOT NULL DEFAULT '',
  reply TEXT NOT NULL DEFAULT '',
  ReplyTime DATETIME NULL,
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- Product comments: ProID is the product, reply the shop's answer ('' while unanswered), state 0
-- waiting and 1 approved.
CREATE TABLE IF NOT EXISTS HtmlShop_Comment (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ProID INT NOT NULL DEFAULT 0,
  username VARCHAR(50) NOT NULL DEFAULT '',
  content TEXT NOT NULL DEFAULT '',
  reply TEXT NOT NULL DEFAULT '',
  ReplyTime DATETIME NULL,
  state INT NOT NULL DEFAULT 0,
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- The shop's other information texts (about us, help, ...), one row a Name.
CREATE TABLE IF NOT EXISTS HtmlShop_OtherInformation (
  Name VARCHAR(50) NOT NULL PRIMARY KEY,
  Content TEXT NOT NULL DEFAULT ''
);

-- Delivery ways: an order's dway is a deliveryid.
CREATE TABLE IF NOT EXISTS HtmlShop_Delivery (
  deliveryid INT AUTO_INCREMENT PRIMARY KEY,
  DeliveryName VARCHAR(100) NOT NULL DEFAULT '',
  DeliveryFee DECIMAL(12,2) NOT NULL DEFAULT 0
);

-- Templates: TemplateName is the folder that the setting TemplateON names, isOnline 1 for the one
-- in use.
CREATE TABLE IF NOT EXISTS HtmlShop_Template (
  TemplateID INT AUTO_INCREMENT PRIMARY KEY,
  TemplateName VARCHAR(100) NOT NULL UNIQUE,
  isOnline INT NOT NULL DEFAULT 0
);
-- The template a new shop uses (HtmlShop.config ships with TemplateON=default).
INSERT IGNORE INTO HtmlShop_Template (TemplateName, isOnline) VALUES ('default', 1);

-- Auctions and their bids: SN is the auction's serial number, PriceStep the least raise,
-- FreezeFund the deposit a bidder has frozen, state 0 open and 1 closed.
CREATE TABLE IF NOT EXISTS HtmlShop_Auction (
  aid INT AUTO_INCREMENT PRIMARY KEY,
  pro_id INT NOT NULL DEFAULT 0,
  StartPrice DECIMAL(12,2) NOT NULL DEFAULT 0,
  StartTime DATETIME NULL,
  EndTime DATETIME NULL,
  SN VARCHAR(50) NOT NULL DEFAULT '',
  PriceStep DECIMAL(12,2) NOT NULL DEFAULT 0,
  FreezeFund DECIMAL(12,2) NOT NULL DEFAULT 0,
  state INT NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS HtmlShop_AuctionRec (
  id INT AUTO_INCREMENT PRIMARY KEY,
  aid INT NOT NULL,
  username VARCHAR(50) NOT NULL,
  Price DECIMAL(12,2) NOT NULL,
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);
