-- CVSetting.db: the add-in's settings database (connection "SettingCVsqliteId", CSqlconfig.localcon,
-- and the ids joined to it in 005 CSqlconfig.Ids.vb). Built with: sqlite3 CVSetting.db < CVSetting.sql
-- Tables follow the SugarTable/SugarColumn entities and the SQL of 002/005/006.

-- 005 CSettings: forms load and save their controls here (CToolUtils.InitionalFrm/SaveFrmSet,
-- CDoSql.SearchSetDbToDic/UpdateValueToSettingDB); rows are found by Style, then SetName.
CREATE TABLE settings (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  Style TEXT,
  SetName TEXT,
  Value TEXT,
  Notes TEXT,
  UpdateNewSet INTEGER NOT NULL DEFAULT 0
);

-- 005 CParApplyTextList / 006 CSystem_Table.CParApplyTextList
CREATE TABLE ParApplyTextList (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  Style TEXT,
  BeforeNum TEXT,
  Fengefu TEXT,
  Notes TEXT,
  SetChecked INTEGER NOT NULL DEFAULT 0
);

CREATE TABLE ParApply_FromTitleApplyStyle (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  TitleLevel TEXT,
  StyleName TEXT,
  SetCheck TEXT,
  Notes TEXT
);

CREATE TABLE ParApply_FromTextToStyle (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  TitleLevel TEXT,
  BeforeNum TEXT,
  Style TEXT,
  FengeFu TEXT,
  StyleName TEXT,
  SetCheck INTEGER NOT NULL DEFAULT 0,
  Notes TEXT
);

CREATE TABLE MT_TableLocation (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  TableTitle TEXT,
  StartLocation INTEGER,
  TableIndex INTEGER,
  TitleLevel INTEGER
);

CREATE TABLE MT_DocMapTree (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  NodeID TEXT,
  Level INTEGER,
  ParentID TEXT,
  Listnum TEXT,
  RngText TEXT,
  EndLocation REAL,
  NextEndLocation REAL,
  Notes TEXT
);

CREATE TABLE VBACode (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  classify TEXT,
  mytitle TEXT,
  mycode TEXT,
  notes TEXT,
  mydate TEXT,
  iscode INTEGER NOT NULL DEFAULT 0,
  ShowRibbon INTEGER NOT NULL DEFAULT 0
);

-- CListTemplate, plus the columns of the SQL in FFormat_ParFormatCustomSet.ListNumberStyles.vb
CREATE TABLE ListTemplate (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  ListPlanName TEXT,
  Level INTEGER,
  BeforeNum TEXT,
  ListStyle TEXT,
  FengeFu TEXT,
  "Default" TEXT,
  ListLevelIndex INTEGER,
  PrefixText TEXT,
  NumStyleName TEXT,
  Suffix TEXT
);

CREATE TABLE AddNoteSpecialItemRelation (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  FangAn TEXT,
  ReportRowID TEXT,
  ReportItem TEXT,
  NotesItem TEXT,
  Notes TEXT
);
-- the name the SQL of ADXWordTaskPane_AddNotesZhuShihao.SettingsAndOutline.vb reads
CREATE VIEW AddNotesSpecialItemRelations AS SELECT * FROM AddNoteSpecialItemRelation;

-- 006 ExceptTable (Word/Excel differences); Source 1 = Word, 2 = Excel
CREATE TABLE WEExcept (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  RowIndex INTEGER,
  ColIndex INTEGER,
  CellText TEXT,
  TableIndex INTEGER,
  VMergeCell INTEGER,
  Source TEXT
);

-- 002 CExcelRangeName, CWordTablejdsPath
CREATE TABLE WEExcept_ExcelJds (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  AreaName TEXT,
  Address TEXT,
  SheetName TEXT,
  ExcelPath TEXT
);

CREATE TABLE WEExcept_WordJds (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  AreaName TEXT,
  SheetName TEXT,
  ExcelPath TEXT,
  IdIndex TEXT,
  Style TEXT,
  Obj TEXT
);

CREATE TABLE TableCellsInfo (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  TableIndex TEXT,
  RowIndex INTEGER,
  ColIndex INTEGER,
  WordCoIndex INTEGER,
  CellText TEXT,
  SortCellText TEXT,
  VMergeCell TEXT,
  VMergeStart TEXT,
  VMergeCount INTEGER,
  GridspanCount INTEGER,
  XmlShowCell TEXT,
  TitleCount INTEGER,
  TablePreText TEXT,
  FangAnName TEXT,
  ProjectName TEXT
);

CREATE TABLE DetailAndTotalDif (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  TableIndex TEXT,
  TablePreText TEXT,
  DetailSum TEXT,
  ColIndex INTEGER,
  RowIndex INTEGER,
  TotalText TEXT,
  Style TEXT,
  dif TEXT,
  FangAnName TEXT,
  ProjectName TEXT
);

-- CTableCellsInfo_Specialitem, plus the column ADXWordTaskPane_TableDetailEqualsTotal.ExportAndProjects.vb selects
CREATE TABLE TableCellsInfo_Specialitem (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Orderindex TEXT,
  TablePreText TEXT,
  ToatalTPreText TEXT,
  Style TEXT,
  UseSet INTEGER NOT NULL DEFAULT 0,
  FangAnName TEXT,
  Notes TEXT,
  TableIndex TEXT
);

CREATE TABLE ParStyles (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  StyleName TEXT,
  TitleLevel TEXT,
  ChineseFont TEXT,
  EnglishFont TEXT,
  FontSize REAL,
  FontBold INTEGER,
  LeftIndent REAL,
  RightIndent REAL,
  IndentChar TEXT,
  FirstIndentChar TEXT,
  FirstLineIndent REAL,
  SpaceChar TEXT,
  SpaceBefore REAL,
  SpaceAfter REAL,
  LineSpacingRuleChar TEXT,
  LineSpacingChar TEXT,
  LineSpacing REAL,
  TextAligment INTEGER,
  AliGrid INTEGER,
  LeftMargin REAL,
  RightMargin REAL,
  TopMargin REAL,
  BottomMargin REAL,
  HeaderDistance REAL,
  FooterDistance REAL,
  ListNumberStyle TEXT,
  OrderIndex INTEGER,
  Pic TEXT,
  CreateTitle INTEGER NOT NULL DEFAULT 0
);

-- 002 CWebCollectionCommon (+ UseSearch, selected by ADXWordTaskPane_Favorites.LinkVisits.vb), CWebCollectionAll
CREATE TABLE WebCollection (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  WebText TEXT,
  WebId TEXT,
  Count INTEGER NOT NULL DEFAULT 0,
  href TEXT,
  Notes TEXT,
  UseSearch TEXT
);

CREATE TABLE WebCollection_AllWeb (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  nodeid TEXT,
  innText TEXT,
  ParentID TEXT,
  href TEXT
);

-- 002 CHangyeData lookups read locally (CTradeType, CAccountSearch, CReportStyle)
CREATE TABLE Data_SECClassfiy (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  Orderid TEXT,
  MenLeiIndex TEXT,
  DaLeiIndex TEXT,
  DaLeiName TEXT,
  ZhongLeiName TEXT,
  Notes TEXT
);

CREATE TABLE Data_AccountSearch (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  ReportName TEXT,
  Accounts TEXT,
  Selectitem INTEGER NOT NULL DEFAULT 0,
  MyOperator TEXT,
  OperatorBoolean REAL
);

CREATE TABLE Data_ReportStyle (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  displayName TEXT,
  valueName TEXT,
  notes INTEGER,
  StyleName TEXT
);

-- The public-data pane's account-search grid (ADXWordTaskPane_PelrevanPublicData ConfigureGridBindings).
CREATE TABLE HeadName (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  单位名称 TEXT
);

-- The rows the forms load and save: Style = the key the code composes (hidden strings as their
-- "#n" tokens), SetName = the control name, Value = the designer's state.
INSERT INTO settings (Style, SetName, Value, Notes) VALUES
('FOther_CurrencyChange', 'StartComboBox', '', 'FOther_CurrencyChange'),
('FOther_CurrencyChange', 'EndComboBox', '', 'FOther_CurrencyChange'),
('FOther_CurrencyChange', 'LastIsDanwei', 'False', 'FOther_CurrencyChange'),
('FOther_CurrencyChange', 'Baoliu2shu', 'True', 'FOther_CurrencyChange'),
('FOther_CurrencyChange', 'AddThousandNoEndwith', '', 'FOther_CurrencyChange'),
('FShowView_Set', 'ShowBookMark', 'False', 'FShowView_Set'),
('FShowView_Set', 'HideMakeTemplateGroup', 'False', 'FShowView_Set'),
('FTableCalculate_Set', 'OpenCalculateTask', 'False', 'FTableCalculate_Set'),
('FTableCalculate_Set', 'Zerostyle', '', 'FTableCalculate_Set'),
('FTableCalculate_Set', 'RightShowTotal', 'False', 'FTableCalculate_Set'),
('FTableCalculate_Set', 'RightShowPercent', 'False', 'FTableCalculate_Set'),
('FTableCalculate_Set', 'BottomShowTotal', 'False', 'FTableCalculate_Set'),
('FTableCalculate_Set', 'LastRowIsTotal', 'True', 'FTableCalculate_Set'),
('FTableCalculate_Set', 'AllTableOrNumber', '', 'FTableCalculate_Set'),
('FTableCalculate_Set', 'AutoFilterText', '', 'FTableCalculate_Set'),
('Word.生成模板设置窗体_设置', 'ZeroShowValue', '', 'FMakeTemplate_Set'),
('Word.生成模板设置窗体_设置', 'SetTitle', 'True', 'FMakeTemplate_Set'),
('Word.生成模板设置窗体_设置', 'AddSumFormula', 'True', 'FMakeTemplate_Set'),
('Word.生成模板设置窗体_设置', 'SetTotalRowColor', 'True', 'FMakeTemplate_Set'),
('Fzhangjiehao_Set', 'YinyongStyle', 'True', 'Fzhangjiehao_Set'),
('Fzhangjiehao_Set', 'TitleAddyinhao', 'True', 'Fzhangjiehao_Set'),
('Fzhangjiehao_Set', 'ShowStyle', '', 'Fzhangjiehao_Set'),
('Fzhangjiehao_Set', 'JoinCharIndex', '', 'Fzhangjiehao_Set'),
('', 'TableWidthStyle', '', 'FTableAndSinglevalue_Set'),
('', 'UpdateSingleValue', 'True', 'FTableAndSinglevalue_Set'),
('', 'ExplanGroup', 'True', 'FTableAndSinglevalue_Set'),
('', 'UnlinkAll', 'False', 'FTableAndSinglevalue_Set'),
('', 'UnlinkSingleValue', 'True', 'FTableAndSinglevalue_Set'),
('', 'UnlinkTable', 'True', 'FTableAndSinglevalue_Set'),
('', 'FastUpdate', 'False', 'FTableAndSinglevalue_Set'),
('', 'TableDistributeWidthBoolean', 'True', 'FTableAndSinglevalue_Set'),
('', 'UndoOption', 'True', 'FTableAndSinglevalue_Set'),
('', 'OneValueChange', 'False', 'FTableAndSinglevalue_Set'),
('', 'Operation', '', 'FTableAndSinglevalue_Set'),
('', 'OperatValue', '', 'FTableAndSinglevalue_Set'),
('', 'SetCellFormat', 'True', 'FTableAndSinglevalue_Set'),
('', 'ChangePathTableandSinglevalue', 'True', 'FTableAndSinglevalue_Set'),
('', 'ShowExcelSelector', 'False', 'FTableAndSinglevalue_Set'),
('', 'SaveTableSetToJson', 'False', 'FTableAndSinglevalue_Set'),
('', 'SelectZongxiangPage', 'False', 'FFormat_Set'),
('', 'SelectHengxiangPage', 'False', 'FFormat_Set'),
('', 'SelectContainsFirstAndLast', 'False', 'FFormat_Set'),
('', 'ParaAdd00', 'False', 'FFormat_Set'),
('', 'TableAdd00', 'False', 'FFormat_Set'),
('', 'ParaRound2', 'False', 'FFormat_Set'),
('', 'TableRound2', 'False', 'FFormat_Set'),
('', 'AddThousandNoEndwith', '', 'FFormat_Set'),
('', 'SelectParStyle', '', 'FFormat_Set'),
('', 'SplitBasicRow', 'True', 'FFormat_Set'),
('', 'MergeCellIsBlank', 'True', 'FFormat_Set'),
('', 'BottomBorderDifCheckBox', 'False', 'FFormat_Set'),
('', 'LastRowFirstColTextBox', '', 'FFormat_Set'),
('SqlConnString', '未定义的配置', 'Data Source = Db\CVSetting.db;', 'Form1'),
('PageBorderData', '上边框(底)', '', 'FFormat_TableBorderSet'),
('PageBorderData', '上边框(顶)', 'False', 'FFormat_TableBorderSet'),
('PageBorderData', '下边框(底)', '', 'FFormat_TableBorderSet'),
('PageBorderData', '下边框(顶)', 'False', 'FFormat_TableBorderSet'),
('PageBorderData', '左边框(底)', '', 'FFormat_TableBorderSet'),
('PageBorderData', '左边框(顶)', 'False', 'FFormat_TableBorderSet'),
('PageBorderData', '右边框(底)', '', 'FFormat_TableBorderSet'),
('PageBorderData', '右边框(顶)', 'False', 'FFormat_TableBorderSet'),
('PageBorderData', '内边框(底)', '', 'FFormat_TableBorderSet'),
('PageBorderData', '内边框(顶)', 'False', 'FFormat_TableBorderSet'),
('PageBorderData', '底纹色(底)', '', 'FFormat_TableBorderSet'),
('PageBorderData', '间隔', '', 'FFormat_TableBorderSet'),
('PageBorderData', 'Color', 'False', 'FFormat_TableBorderSet'),
('PageBorderData', 'BackColor', '-16777216', 'FFormat_TableBorderSet'),
('PageBorderData', '.透明', '-1', 'FFormat_TableBorderSet'),
('PageBorderData', '.透明启用', 'False', 'FFormat_TableBorderSet'),
('PageBorderData', '透明', '-1', 'FFormat_TableBorderSet'),
('PageBorderData', '透明启用', 'False', 'FFormat_TableBorderSet'),
('PageBorderData', '印张两面印制颜色', '-1', 'FFormat_TableBorderSet'),
('PageBorderData', '印张两面印制', 'False', 'FFormat_TableBorderSet'),
('表格边框', '(底)', '', 'FFormat_TableBorderSet'),
('表格边框', '底纹色', '', 'FFormat_TableBorderSet'),
('表格边框', '(顶)', 'False', 'FFormat_TableBorderSet'),
('表格边框', 'BackColor', '-16777216', 'FFormat_TableBorderSet'),
('表格边框', 'Color', '0', 'FFormat_TableBorderSet'),
('#81514', '#81674', '-16777216', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106260', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106274', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106288', 'False', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106302', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106316', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106330', 'False', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106344', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106358', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106372', 'False', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106386', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106400', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106414', 'False', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106428', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106444', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106460', 'False', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106476', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106492', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106508', 'False', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106524', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106538', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106552', 'False', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106566', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106580', '', 'TableUpdater.LoadBorderSettings'),
('#81514', '#106594', 'False', 'TableUpdater.LoadBorderSettings'),
('Lue', 'ChineseFontTextBox', '', 'FFormat_TableFormat'),
('Lue', 'EnglishFontTextBox', '', 'FFormat_TableFormat'),
('Lue', 'SetFontCheckBox', 'False', 'FFormat_TableFormat'),
('Lue', 'SetFontSizeCheckBox', 'False', 'FFormat_TableFormat'),
('Lue', 'SetIndentCheckBox', 'False', 'FFormat_TableFormat'),
('Lue', 'SetSpaceCheckBox', 'False', 'FFormat_TableFormat'),
('Rud', 'TableWidthCheckBox', 'False', 'FFormat_TableFormat'),
('Rud', 'RowsHeightCheckBox', 'False', 'FFormat_TableFormat'),
('Rud', 'TableAliCheckBox', 'False', 'FFormat_TableFormat'),
('Rud', 'HeadTitleCenterCheckBox', 'False', 'FFormat_TableFormat'),
('Rud', 'AvergeColumnsCheckBox', 'False', 'FFormat_TableFormat'),
('Rud', 'TableCellVerCheckBox', 'False', 'FFormat_TableFormat'),
('Rud', 'SetPaddingCheckBox', 'False', 'FFormat_TableFormat'),
('Rud', 'WrapAroundTextCheckBox', 'False', 'FFormat_TableFormat'),
('Rue', 'SetCellAliCheckBox', 'False', 'FFormat_TableFormat'),
('Rue', 'SumRowAddUnderLineCheckBox', 'False', 'FFormat_TableFormat'),
('Rue', 'PostionAliCheckBox', 'False', 'FFormat_TableFormat'),
('Lud', 'DisableLineHeightGrid', 'False', 'FFormat_TableFormat'),
('Lud', 'AutoAdjustRightIndent', 'False', 'FFormat_TableFormat'),
('Lud', 'SetAllowBreakAcrossPages', 'False', 'FFormat_TableFormat'),
('Lud', 'AllowBreakAcrossPages', 'False', 'FFormat_TableFormat'),
('Lud', 'SetTitleBold', 'False', 'FFormat_TableFormat');
