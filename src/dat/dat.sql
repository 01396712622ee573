-- dat.mdb: local user record, lesson setting, hands-on chapter questions, mock-exam worked answers.

-- Local registration record (MainForm.Registration, MachineCode, RegisterAndLessons, AccountAndLessons). Empty: the program starts as a trial user.
CREATE TABLE dgqk (
  学员ID INTEGER,
  用户名称 TEXT,
  科目类别 TEXT,
  订购内容 TEXT,
  注册码 TEXT,
  订购日期 TEXT,
  当前状态 TEXT
);

-- Lesson layout choice (MainForm.RegisterAndLessons, AccountAndLessons): 课堂 1 or 2.
CREATE TABLE 默认科目 (
  课堂 INTEGER
);
INSERT INTO 默认科目 (课堂) VALUES (1);

-- Hands-on chapter practice (ChapterPracticeForm2): 章节 is the Label303 code (VFPSZ = chapter 3),
-- 题号 ends in three digits that the previous/next buttons step by one.
CREATE TABLE 二级VFP章节 (
  章节 TEXT,
  题号 TEXT,
  内容1 TEXT,
  内容2 TEXT,
  内容3 TEXT,
  内容4 TEXT,
  分析 TEXT
);
INSERT INTO 二级VFP章节 (章节, 题号, 内容1, 内容2, 内容3, 内容4, 分析) VALUES
  ('VFPSZ', 'SZ001', '1. 在考生文件夹下新建数据库“学生管理”。', '2. 将表“学生”添加到该数据库中。', '3. 为表“学生”的“学号”字段建立主索引。', '4. 将“学生”表的“姓名”字段宽度改为10。', '用 CREATE DATABASE 建库，在数据库设计器中添加表并修改表结构。'),
  ('VFPSZ', 'SZ002', '1. 打开数据库“图书管理”。', '2. 为表“图书”增加字段“价格 N(8,2)”。', '3. 设置“价格”字段的有效性规则为大于0。', '4. 将表“读者”从数据库中移出。', '在表设计器的“字段”选项卡中设置有效性规则。');

-- Mock-exam hands-on answers (ExamForm): 题号 is the last eight characters of the exam folder path,
-- C:\WEXAM\2766 plus the last four of the exam number (exam 1 -> 27660001, exam 2 -> 27660002).
CREATE TABLE 二级VFP上机题 (
  题号 TEXT,
  基本操作1 TEXT,
  基本操作2 TEXT,
  基本操作3 TEXT,
  基本操作4 TEXT,
  基本试题分析 TEXT
);
INSERT INTO 二级VFP上机题 (题号, 基本操作1, 基本操作2, 基本操作3, 基本操作4, 基本试题分析) VALUES
  ('27660001', '1. 新建项目“考试”。', '2. 将数据库“订单”添加到项目中。', '3. 为“客户”表建立普通索引。', '4. 建立“客户”与“订单”表的永久联系。', '在项目管理器中添加数据库，在数据库设计器中拖动索引建立联系。'),
  ('27660002', '1. 新建数据库“成绩管理”。', '2. 将表“课程”添加到数据库中。', '3. 为“课程”表的“学分”字段设置默认值2。', '4. 用SQL语句查询学分大于3的课程。', '默认值在表设计器中设置，查询用 SELECT … WHERE 学分>3。');
