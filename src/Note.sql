-- Schema of the notes database (Note.mdb). The program reads the tables by column position,
-- so the columns stand in this order. 格式, 照片 and 自动缩放 are yes/no columns.
CREATE TABLE 记录(编号 INTEGER PRIMARY KEY AUTOINCREMENT, 节点 TEXT, 格式 BIT, 文本 TEXT, 目录 TEXT, 图标 INTEGER, 标记 INTEGER, 照片 BIT DEFAULT 0, 自动缩放 BIT DEFAULT 1);
CREATE TABLE 图库(编号 INTEGER PRIMARY KEY AUTOINCREMENT, 节点 TEXT, 图片 BLOB, 介绍 TEXT);
CREATE TABLE 书签(编号 INTEGER PRIMARY KEY AUTOINCREMENT, 目录 TEXT, 节点 TEXT, 名称 TEXT, 图标 INTEGER, 标记 INTEGER);
CREATE TABLE 短语(分类 TEXT, 短语1 TEXT, 短语2 TEXT, 短语3 TEXT);
