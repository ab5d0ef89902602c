-- CUpdate.db: the settings defaults an update brings (connection "Id3"; ids 3 and DefaultConfigId).
-- Addin.ReplaceSettings copies each row with UpdateNewSet = 1 into CVSetting.db's settings, in place
-- of the local row with the same Style and SetName. Built with: sqlite3 CUpdate.db < CUpdate.sql
CREATE TABLE settings (
  id INTEGER PRIMARY KEY AUTOINCREMENT,
  Style TEXT,
  SetName TEXT,
  Value TEXT,
  Notes TEXT,
  UpdateNewSet INTEGER NOT NULL DEFAULT 0
);
