#!/bin/bash
# MariaDB on loopback standing in for the MySQL "grab" data server (005 CSqlconfig.MyGrabSqlClient):
# port 43306 as the code names it, database sampledatadb, the account that LocalServices' login JSON
# hands out, and the tables the code reads there (002 CHangyeData: company, Data_SECClassfiy, cash,
# liability, profit, financial_index). Run as root; safe to run again.
# Usage: bash tests/mariadb-setup.sh [user] [password]
set -e
DB_USER=${1:-sampleuser}
DB_PASS=${2:-samplepass}
PORT=43306

if ! command -v mariadbd >/dev/null && ! command -v mysqld >/dev/null; then
  export DEBIAN_FRONTEND=noninteractive
  apt-get install -y -qq mariadb-server >/dev/null || { apt-get update -qq && apt-get install -y -qq mariadb-server >/dev/null; }
fi

if ! mysqladmin --protocol=tcp -h127.0.0.1 -P$PORT ping 2>&1 | grep -q "alive\|Access denied"; then
  [ -d /var/lib/mysql/mysql ] || mariadb-install-db --user=mysql >/dev/null
  mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
  (mysqld_safe --user=mysql --bind-address=127.0.0.1 --port=$PORT >/tmp/mariadb.log 2>&1 &)
  for i in $(seq 1 60); do
    mysqladmin --protocol=tcp -h127.0.0.1 -P$PORT ping 2>&1 | grep -q "alive\|Access denied" && break
    sleep 1
  done
fi

mysql -uroot <<SQL
CREATE DATABASE IF NOT EXISTS sampledatadb CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS '$DB_USER'@'127.0.0.1' IDENTIFIED BY '$DB_PASS';
CREATE USER IF NOT EXISTS '$DB_USER'@'localhost' IDENTIFIED BY '$DB_PASS';
GRANT ALL ON sampledatadb.* TO '$DB_USER'@'127.0.0.1';
GRANT ALL ON sampledatadb.* TO '$DB_USER'@'localhost';
USE sampledatadb;
CREATE TABLE IF NOT EXISTS company (
  id INT AUTO_INCREMENT PRIMARY KEY, name VARCHAR(255), shortName VARCHAR(255), serialNo VARCHAR(50),
  type VARCHAR(50), createDay VARCHAR(50), registerMoney VARCHAR(100), businessRegistration VARCHAR(100),
  realControl VARCHAR(255), memberNum VARCHAR(50), legalPerson VARCHAR(100), mobile VARCHAR(100),
  fax VARCHAR(100), email VARCHAR(255), webSite VARCHAR(255), cpaOffice VARCHAR(255), lawOffice VARCHAR(255),
  mastProducts LONGTEXT, tradeType VARCHAR(255), registerAddress VARCHAR(500), officeAddress VARCHAR(500),
  describes LONGTEXT, ipoDate VARCHAR(50), tradedType VARCHAR(50));
CREATE TABLE IF NOT EXISTS Data_SECClassfiy (
  id INT AUTO_INCREMENT PRIMARY KEY, Orderid VARCHAR(50), MenLeiIndex VARCHAR(50), DaLeiIndex VARCHAR(50),
  DaLeiName VARCHAR(255), ZhongLeiName VARCHAR(255), Notes VARCHAR(500));
CREATE TABLE IF NOT EXISTS cash (
  id INT AUTO_INCREMENT PRIMARY KEY, companyId INT, name VARCHAR(255), type VARCHAR(50), day DATE,
  money VARCHAR(100), unit VARCHAR(50), \`order\` INT);
CREATE TABLE IF NOT EXISTS liability LIKE cash;
CREATE TABLE IF NOT EXISTS profit LIKE cash;
CREATE TABLE IF NOT EXISTS financial_index LIKE cash;
-- Columns the statement loader (006 CompanyFinance.ReportLoader.LoadReportsAsync) filters and orders by.
ALTER TABLE cash ADD COLUMN IF NOT EXISTS ForecastDate DATE, ADD COLUMN IF NOT EXISTS StandardBalanceSheet INT, ADD COLUMN IF NOT EXISTS StandardNewBalanceSheet INT;
ALTER TABLE liability ADD COLUMN IF NOT EXISTS ForecastDate DATE, ADD COLUMN IF NOT EXISTS StandardBalanceSheet INT, ADD COLUMN IF NOT EXISTS StandardNewBalanceSheet INT;
ALTER TABLE profit ADD COLUMN IF NOT EXISTS ForecastDate DATE, ADD COLUMN IF NOT EXISTS StandardBalanceSheet INT, ADD COLUMN IF NOT EXISTS StandardNewBalanceSheet INT;
ALTER TABLE financial_index ADD COLUMN IF NOT EXISTS ForecastDate DATE, ADD COLUMN IF NOT EXISTS StandardBalanceSheet INT, ADD COLUMN IF NOT EXISTS StandardNewBalanceSheet INT;
-- A few made-up rows: one industry, a company that is also in stubs/LocalServices/data/cninfo.json,
-- and its statements for two year ends; each block inserts only while its rows are missing.
INSERT INTO Data_SECClassfiy (Orderid, MenLeiIndex, DaLeiIndex, DaLeiName, ZhongLeiName, Notes)
  SELECT '1', 'C', 'C39', '制造业', '计算机、通信和其他电子设备制造业', '' FROM DUAL
  WHERE NOT EXISTS (SELECT 1 FROM Data_SECClassfiy WHERE DaLeiIndex = 'C39');
INSERT INTO company (name, shortName, serialNo, type, createDay, registerMoney, legalPerson, email, webSite, mastProducts, tradeType, registerAddress, officeAddress, describes, ipoDate, tradedType)
  SELECT '示例科技股份有限公司', '示例科技', '000999', '深A', '2001-05-18', '50000万元', '张示例', 'ir@sample.invalid', 'www.sample.invalid',
         '电子元件', '制造业-计算机、通信和其他电子设备制造业', '示例省示例市一路1号', '示例省示例市一路1号', '示例数据', '2010-06-30', 'A股' FROM DUAL
  WHERE NOT EXISTS (SELECT 1 FROM company WHERE serialNo = '000999');
INSERT INTO liability (companyId, name, type, day, money, unit, \`order\`, ForecastDate, StandardBalanceSheet, StandardNewBalanceSheet)
  SELECT c.id, v.name, '合并', v.day, v.money, '元', v.o, v.day, v.o, v.o FROM company c JOIN (
    SELECT '货币资金' name, DATE'2023-12-31' day, '1250000.00' money, 1 o UNION ALL SELECT '资产总计', DATE'2023-12-31', '9800000.00', 2
    UNION ALL SELECT '货币资金', DATE'2022-12-31', '1100000.00', 1 UNION ALL SELECT '资产总计', DATE'2022-12-31', '9100000.00', 2) v
  WHERE c.serialNo = '000999' AND NOT EXISTS (SELECT 1 FROM liability l WHERE l.companyId = c.id);
INSERT INTO profit (companyId, name, type, day, money, unit, \`order\`, ForecastDate, StandardBalanceSheet, StandardNewBalanceSheet)
  SELECT c.id, v.name, '合并', v.day, v.money, '元', v.o, v.day, v.o, v.o FROM company c JOIN (
    SELECT '营业收入' name, DATE'2023-12-31' day, '5600000.00' money, 1 o UNION ALL SELECT '净利润', DATE'2023-12-31', '620000.00', 2
    UNION ALL SELECT '营业收入', DATE'2022-12-31', '5100000.00', 1 UNION ALL SELECT '净利润', DATE'2022-12-31', '540000.00', 2) v
  WHERE c.serialNo = '000999' AND NOT EXISTS (SELECT 1 FROM profit p WHERE p.companyId = c.id);
INSERT INTO cash (companyId, name, type, day, money, unit, \`order\`, ForecastDate, StandardBalanceSheet, StandardNewBalanceSheet)
  SELECT c.id, v.name, '合并', v.day, v.money, '元', v.o, v.day, v.o, v.o FROM company c JOIN (
    SELECT '经营活动产生的现金流量净额' name, DATE'2023-12-31' day, '710000.00' money, 1 o
    UNION ALL SELECT '经营活动产生的现金流量净额', DATE'2022-12-31', '650000.00', 1) v
  WHERE c.serialNo = '000999' AND NOT EXISTS (SELECT 1 FROM cash k WHERE k.companyId = c.id);
INSERT INTO financial_index (companyId, name, type, day, money, unit, \`order\`, ForecastDate, StandardBalanceSheet, StandardNewBalanceSheet)
  SELECT c.id, v.name, '合并', v.day, v.money, '%', v.o, v.day, v.o, v.o FROM company c JOIN (
    SELECT '资产负债率' name, DATE'2023-12-31' day, '41.20' money, 1 o UNION ALL SELECT '资产负债率', DATE'2022-12-31', '43.50', 1) v
  WHERE c.serialNo = '000999' AND NOT EXISTS (SELECT 1 FROM financial_index f WHERE f.companyId = c.id);
SQL
echo "MariaDB ready on 127.0.0.1:$PORT (sampledatadb, user $DB_USER)"
