-- The family database: 家族 links each member (Code1) to its representative (Code2);
-- a representative's own row has Code1 = Code2. 作業用世帯主電話 is the work table of
-- 自動作成 → 自宅電話番号一致.
CREATE TABLE 家族 (Code1 NVARCHAR(20) NOT NULL, Code2 NVARCHAR(20), Tel NVARCHAR(30));
CREATE TABLE 作業用世帯主電話 (Code NVARCHAR(20), 自宅電話 NVARCHAR(30));
