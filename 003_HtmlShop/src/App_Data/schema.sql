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

-- The shop settings that _System_SystemConfig loads, one row a setting.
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

CREATE TABLE IF NOT EXISTS HtmlShop_Product (
  pro_id INT AUTO_INCREMENT PRIMARY KEY,
  classid INT NOT NULL DEFAULT 0,
  ProNo VARCHAR(50) NOT NULL DEFAULT '',
  ProName VARCHAR(200) NOT NULL DEFAULT '',
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- Orders: state 0 new, 1 confirmed, 2 paid, 3 sent, 4 received (done), 5 cancelled,
-- 6 drawn back.
CREATE TABLE IF NOT EXISTS HtmlShop_Order (
  id INT AUTO_INCREMENT PRIMARY KEY,
  sid VARCHAR(50) NOT NULL UNIQUE,
  username VARCHAR(50) NOT NULL DEFAULT '',
  state INT NOT NULL DEFAULT 0,
  SumPay DECIMAL(12,2) NOT NULL DEFAULT 0,
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  SendTime DATETIME NULL,
  DoneTime DATETIME NULL
);

-- Auctions and their bids.
CREATE TABLE IF NOT EXISTS HtmlShop_Auction (
  aid INT AUTO_INCREMENT PRIMARY KEY,
  pro_id INT NOT NULL DEFAULT 0,
  StartPrice DECIMAL(12,2) NOT NULL DEFAULT 0,
  StartTime DATETIME NULL,
  EndTime DATETIME NULL
);

CREATE TABLE IF NOT EXISTS HtmlShop_AuctionRec (
  id INT AUTO_INCREMENT PRIMARY KEY,
  aid INT NOT NULL,
  username VARCHAR(50) NOT NULL,
  Price DECIMAL(12,2) NOT NULL,
  AddTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);
