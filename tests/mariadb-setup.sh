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
SQL
echo "MariaDB ready on 127.0.0.1:$PORT (sampledatadb, user $DB_USER)"
