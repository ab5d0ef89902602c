-- CCheck.db: the check (校验) database (connection "Id2" and the ids joined to it in 005
-- CSqlconfig.Ids.vb: 2, Jiaoyan, JiaoyanDb, JiaoyanRecord, main). Built with: sqlite3 CCheck.db < CCheck.sql
-- Tables follow the SugarTable entities (002 CJiaoyanArgument/CJiaoyanFormula, 006 CSystem_Table)
-- and the SQL of 006 (ReportValidation/FormulaReportService.vb, ADXWordTaskPane_JiaoyanResult.*).

-- 002 CJiaoyanArgument (key Name + FileName)
CREATE TABLE JiaoyanArgument (
  ArgumentID TEXT,
  Name TEXT NOT NULL,
  Account TEXT,
  MyDate TEXT,
  Note TEXT,
  FileName TEXT NOT NULL,
  PRIMARY KEY (Name, FileName)
);

-- 006 CJiaoyanFormula, with 002 CJiaoyanFormula's FileName
CREATE TABLE JiaoyanFormula (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  FangAnName TEXT,
  Formula TEXT,
  FormulaString TEXT,
  ItemIndex TEXT,
  Account TEXT,
  Note TEXT,
  SelectItem INTEGER NOT NULL DEFAULT 0,
  TableIndex TEXT,
  CellPoint TEXT,
  FormulaStyle TEXT,
  FileName TEXT
);

-- CJiaoyanbasicSet, CShidianduiying, CJiaoyanRowItem; JiaoYanID is read by ADXWordTaskPane_JiaoyanResult.MenuAndPanels.vb
CREATE TABLE JiaoyanbasicSet (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  JiaoYanID TEXT,
  FangAnName TEXT,
  ClassNameIndex INTEGER,
  ClassName TEXT,
  Item TEXT,
  Value TEXT
);

CREATE TABLE JiaoyanbasicSet_shidianduiying (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  JiaoYanID TEXT,
  FangAnName TEXT,
  ExcelDate TEXT,
  NotesDate TEXT
);

CREATE TABLE JiaoyanRowItem (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  JiaoYanID TEXT,
  FangAnName TEXT,
  RowItem TEXT
);

-- CJiaoyanExcelItem (+ Account, read by the SQL)
CREATE TABLE JiaoyanExcelItems (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  FangAnName TEXT,
  ArgumentId TEXT,
  ClassNameIndex INTEGER,
  ClassName TEXT,
  ItemIndex TEXT,
  Item TEXT,
  _Date TEXT,
  Amout TEXT,
  ZhuShi TEXT,
  Account TEXT
);

CREATE TABLE JiaoyanExcelItems_Data (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  FangAnName TEXT,
  ArgumentId TEXT,
  ClassNameIndex INTEGER,
  ClassName TEXT,
  ItemIndex TEXT,
  Item TEXT,
  _Date TEXT,
  Amout TEXT,
  ZhuShi TEXT,
  Account TEXT
);

-- CJiaoyanWordItem = the Excel item columns + TableTitle, TableIndex, CellPoint (+ SaveName, read by the SQL)
CREATE TABLE JiaoyanWordItems (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  FangAnName TEXT,
  ArgumentId TEXT,
  ClassNameIndex INTEGER,
  ClassName TEXT,
  ItemIndex TEXT,
  Item TEXT,
  _Date TEXT,
  Amout TEXT,
  ZhuShi TEXT,
  Account TEXT,
  TableTitle TEXT,
  TableIndex TEXT,
  CellPoint TEXT,
  SaveName TEXT
);

CREATE TABLE JiaoyanWordItems_Data (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  FangAnName TEXT,
  ArgumentId TEXT,
  ClassNameIndex INTEGER,
  ClassName TEXT,
  ItemIndex TEXT,
  Item TEXT,
  _Date TEXT,
  Amout TEXT,
  ZhuShi TEXT,
  Account TEXT,
  TableTitle TEXT,
  TableIndex TEXT,
  CellPoint TEXT,
  SaveName TEXT
);

-- saved Word items of earlier checks (ADXWordTaskPane_JiaoyanResult.SearchAndExport.vb)
CREATE TABLE CJiaoyanWordItemHistory (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  FangAnName TEXT,
  ArgumentId TEXT,
  ClassNameIndex INTEGER,
  ClassName TEXT,
  ItemIndex TEXT,
  Item TEXT,
  _Date TEXT,
  Amout TEXT,
  ZhuShi TEXT,
  Account TEXT,
  TableTitle TEXT,
  TableIndex TEXT,
  CellPoint TEXT,
  SaveName TEXT
);

-- the class names the SQL reads the item tables by
CREATE VIEW CJiaoyanExcelItem AS SELECT * FROM JiaoyanExcelItems;
CREATE VIEW CJiaoyanWordItem AS SELECT * FROM JiaoyanWordItems;

-- CJiaoyanResult = the formula columns + FormulaValue, Result
CREATE TABLE JiaoyanResult (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  FangAnName TEXT,
  Formula TEXT,
  FormulaString TEXT,
  ItemIndex TEXT,
  Account TEXT,
  Note TEXT,
  SelectItem INTEGER NOT NULL DEFAULT 0,
  TableIndex TEXT,
  CellPoint TEXT,
  FormulaStyle TEXT,
  FormulaValue TEXT,
  Result INTEGER
);

CREATE TABLE SpecialItems (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  IsHebingOrDanti INTEGER NOT NULL DEFAULT 0,
  Fanganname TEXT,
  ExcelItem TEXT,
  WordItem TEXT,
  Notes TEXT
);

-- menu values the notes pane resets (ADXWordTaskPane_AddNotesZhuShihao.NotesAndCombos.vb, BatchExeSqlListToDB(…, 2))
CREATE TABLE Menubase (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  菜单名 TEXT,
  层级号 TEXT,
  主视号 TEXT,
  赋值 TEXT
);
