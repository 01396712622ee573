-- BST.mdb: written-exam question banks, work tables, scores and version info.

-- Chapter written questions (ChapterPracticeForm via Label301 = 'vfp_xzt', ExamMenuForm draw).
-- 章节 is '01', '02_1', '02_2', '03' … '09'; the practice form matches the first two characters
-- against Label302 ('01' for chapter 1). ID runs 1..n within each 章节 for the random draw.
-- 内容 holds the stem followed by the options marked A、 B、 C、 D、; 答案 is the single letter.
CREATE TABLE vfp_xzt (
  ID INTEGER,
  编号 INTEGER,
  章节 TEXT,
  内容 TEXT,
  答案 TEXT,
  模考 TEXT,
  试题分析 TEXT
);
INSERT INTO vfp_xzt (ID, 编号, 章节, 内容, 答案, 模考, 试题分析) VALUES
  (1, 101, '01', '数据库管理系统的英文缩写是A、DBSB、DBMSC、DBAD、DB', 'B', '', 'DBMS 是数据库管理系统。'),
  (2, 102, '01', 'Visual FoxPro 是一种A、关系数据库管理系统B、层次数据库管理系统C、网状数据库管理系统D、操作系统', 'A', '', 'VFP 是关系型数据库管理系统。'),
  (3, 103, '01', '关系模型中，一个关系就是一张A、数据库B、二维表C、记录D、字段', 'B', '', '一个关系对应一张二维表。'),
  (1, 201, '02_1', '表达式 5%3 的值是A、1B、2C、3D、0', 'B', '', '% 为求余运算。'),
  (1, 202, '02_2', '函数 LEN("考试") 的值是A、2B、3C、4D、1', 'C', '', '一个汉字占两个字节。'),
  (1, 301, '03', '建立数据库的命令是A、CREATE TABLEB、CREATE DATABASEC、USED、OPEN', 'B', '', 'CREATE DATABASE 建立数据库。');

-- Common-knowledge questions for the mock exam (ExamMenuForm draws up to ten by ID 1..n).
CREATE TABLE ggjc (
  ID INTEGER,
  编号 INTEGER,
  章节 TEXT,
  内容 TEXT,
  答案 TEXT,
  模考 TEXT,
  试题分析 TEXT
);
INSERT INTO ggjc (ID, 编号, 章节, 内容, 答案, 模考, 试题分析) VALUES
  (1, 1, 'GG', '栈的特点是A、先进先出B、先进后出C、随机存取D、只能插入', 'B', '', '栈是先进后出的线性表。'),
  (2, 2, 'GG', '算法的时间复杂度是指A、执行时间B、程序长度C、基本运算次数D、指令条数', 'C', '', '时间复杂度指基本运算次数。'),
  (3, 3, 'GG', '软件生命周期中花费最多的阶段是A、需求分析B、设计C、编码D、维护', 'D', '', '维护阶段花费最多。');

-- Access question bank, renumbered by ExamMenuForm's hidden button (ID per 章节 by 编号 order).
CREATE TABLE access_xzt (
  ID INTEGER,
  编号 INTEGER,
  章节 TEXT
);
INSERT INTO access_xzt (ID, 编号, 章节) VALUES
  (0, 1, '01'),
  (0, 2, '01');

-- Work table for chapter practice; ChapterPracticeForm empties and refills it.
CREATE TABLE ls_lx (
  编号 INTEGER,
  章节 TEXT,
  内容 TEXT,
  答案 TEXT,
  模考 TEXT,
  试题分析 TEXT,
  考生答案 TEXT,
  序号 INTEGER
);

-- Work table for the mock exam; ExamMenuForm empties and refills it.
CREATE TABLE ls (
  编号 INTEGER,
  章节 TEXT,
  内容 TEXT,
  答案 TEXT,
  模考 TEXT,
  试题分析 TEXT,
  考生答案 TEXT,
  序号 INTEGER,
  ID INTEGER
);

-- Section scores shown by ExamForm (first four rows by ID; ID 1 is the multiple-choice row).
CREATE TABLE 考试评分结果信息 (
  ID INTEGER,
  试题类型 TEXT,
  考生得分 INTEGER
);
INSERT INTO 考试评分结果信息 (ID, 试题类型, 考生得分) VALUES
  (1, '选择题', 0),
  (2, '基本操作题', 0),
  (3, '简单应用题', 0),
  (4, '综合应用题', 0);

-- Version check (MainForm.StudyAndUpdate): current and server versions equal, so no update is pending.
CREATE TABLE update_rj (
  ID INTEGER,
  订购内容 TEXT,
  更新项 TEXT,
  当前版本 TEXT,
  服务器版本 TEXT
);
INSERT INTO update_rj (ID, 订购内容, 更新项, 当前版本, 服务器版本) VALUES
  (1, '二级VFP课堂及模拟', '主程序', '2015.01', '2015.01'),
  (2, '二级VFP课堂及模拟', '题库', '2015.01', '2015.01');
