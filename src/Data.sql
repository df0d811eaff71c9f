-- The schema of Data.db (the program's Access database, read here through SQLite).
CREATE TABLE 教材类型 (Id INTEGER PRIMARY KEY AUTOINCREMENT, 名称 TEXT, 顺序 INTEGER);
CREATE TABLE 课本 (Id INTEGER PRIMARY KEY AUTOINCREMENT, 教材类型 INTEGER, 名称 TEXT, 顺序 INTEGER, 封面 TEXT);
CREATE TABLE 单元 (Id INTEGER PRIMARY KEY AUTOINCREMENT, 课本 INTEGER, 名称 TEXT, 顺序 INTEGER);
CREATE TABLE 词典 (Id INTEGER PRIMARY KEY AUTOINCREMENT, 单词 TEXT, 音标 TEXT, 释义 TEXT, 例句 TEXT, 图片 TEXT, 短语 INTEGER);
-- The unit–word link: 单词 is a 词典 Id.
CREATE TABLE 单词 (Id INTEGER PRIMARY KEY AUTOINCREMENT, 单元 INTEGER, 单词 INTEGER);
CREATE TABLE 课程 (Id INTEGER PRIMARY KEY AUTOINCREMENT, 名称 TEXT, 背景 TEXT, 语音 TEXT, 有效 INTEGER, 显示热点 INTEGER, 区域 BOOLEAN);
CREATE TABLE 单元课程 (Id INTEGER PRIMARY KEY AUTOINCREMENT, 单元 INTEGER, 课程 INTEGER, 顺序 INTEGER);
CREATE TABLE 热点 (Id INTEGER PRIMARY KEY AUTOINCREMENT, 课程 INTEGER, 名称 TEXT, X INTEGER, Y INTEGER, 宽 INTEGER, 高 INTEGER, 内容 TEXT, 说明 TEXT, Memo TEXT, 语音 TEXT, 跳转 INTEGER);
CREATE TABLE 放大热点 (Id INTEGER PRIMARY KEY AUTOINCREMENT, 课程 INTEGER, 名称 TEXT, 起点坐标 TEXT, 终点坐标 TEXT, 跳转 INTEGER);

CREATE VIEW View_单词 AS
    SELECT 单词.Id, 单词.单元, 单词.单词 AS 单词编号, 词典.单词 FROM 单词 INNER JOIN 词典 ON 单词.单词 = 词典.Id;
CREATE VIEW View_单元课程 AS
    SELECT 单元课程.Id, 单元课程.单元 AS 单元编号, 单元课程.课程 AS 课程编号, 课程.名称 AS 课程, 单元课程.顺序
    FROM 单元课程 INNER JOIN 课程 ON 单元课程.课程 = 课程.Id;

-- Saved queries, run by name as stored procedures; "?" takes the parameters by position.
CREATE TABLE MSysQueries (Name TEXT PRIMARY KEY, SQL TEXT);
INSERT INTO MSysQueries VALUES ('Proc_单词列表', 'SELECT Id, 单词 FROM 词典 WHERE 单词 LIKE ? || ''%'' ORDER BY 单词');
INSERT INTO MSysQueries VALUES ('Proc_单词信息', 'SELECT * FROM 词典 WHERE Id = ?');
INSERT INTO MSysQueries VALUES ('Proc_添加单词', 'INSERT INTO 词典 (单词, 释义, 例句, 图片, 短语) VALUES (?, ?, ?, ?, ?)');
