-- Stands in for the SQL Server database DocBase, which is not available here: the tables the program
-- and BrivaVio read and write, in SQLite syntax, with demo data. Dates are relative to the start.

CREATE TABLE MBUser (UserID INTEGER PRIMARY KEY, UserName NVARCHAR(50) COLLATE NOCASE, FullName NVARCHAR(100));
CREATE TABLE BUSU01 (FncID NVARCHAR(50) COLLATE NOCASE, MasFu1 INT, StrField NVARCHAR(255));
CREATE TABLE Groups (ID INTEGER PRIMARY KEY, Name NVARCHAR(100));
CREATE TABLE Users_Groups (UserId INT, GroupId INT);
-- Tasks; Route is the route text shown for a task and its jobs.
CREATE TABLE SBTask (XRecID INTEGER PRIMARY KEY, Subject NVARCHAR(255), Author INT, MainTaskID INT,
  EncodeType NVARCHAR(1), State NVARCHAR(1), Importance NVARCHAR(20), StartDate DATETIME, FinalDate DATETIME,
  Route NVARCHAR(1000));
-- Jobs: Kind J job, N notice; State W in work, D done; Readed 0 for a job not yet read.
CREATE TABLE SBTaskJob (XRecID INTEGER PRIMARY KEY, TaskID INT, Kind NVARCHAR(1), JobType NVARCHAR(100),
  Subject NVARCHAR(255), Executor INT, State NVARCHAR(1), Importance NVARCHAR(20), StartDate DATETIME,
  FinalDate DATETIME, Readed INT, Final INT, IsDied INT, MainStatus INT);
CREATE VIEW Jobs AS SELECT XRecID AS ID, State FROM SBTaskJob;
CREATE TABLE SBTaskAcc (XRecID INTEGER PRIMARY KEY, TaskID INT, AccountID INT, SessionKeyPluginName NVARCHAR(100));
CREATE TABLE SBFullAccessRights (UserID INT, UserOrGroupID INT);
-- Reminders from version 7.16 on.
CREATE TABLE SBNotification (XRecID INTEGER PRIMARY KEY, SourceID INT, SourceType NVARCHAR(1), UserID INT,
  SuspendTime DATETIME);
-- Reminders before 7.16: Status S is a suspended (reminding) mark.
CREATE TABLE SBMarkPerfomance (XRecID INTEGER PRIMARY KEY, SourceID INT, SourceType NVARCHAR(1), UserID INT,
  Status NVARCHAR(1), SuspendTime DATETIME);
CREATE TABLE SCGlobalIDCorrespondence (LocalID INT, ComponentType INT, ComponentCode NVARCHAR(100), GlobalID NVARCHAR(100));

INSERT INTO MBUser VALUES (1, 'demo', 'Демо Пользователь'), (2, 'petrov', 'Петров Пётр'), (3, 'sidorov', 'Сидоров Сидор');

-- Flush time (minutes) and update interval (minutes).
INSERT INTO BUSU01 VALUES ('DDTimeEmail', 30, NULL), ('DDFreqToUpdate', NULL, '5');

INSERT INTO Groups VALUES (1, 'UseDDDefaultTimeToFlush'), (2, 'UseDDDefaultUpdateTime'), (3, 'Канцелярия'), (4, 'Руководство');
INSERT INTO Users_Groups VALUES (1, 3), (1, 4), (2, 1), (3, 2);

INSERT INTO SBTask VALUES
  (101, 'Согласование договора поставки №17', 3, NULL, 'Н', 'W', 'Высокая', datetime('now', 'localtime', '-6 days'), datetime('now', 'localtime', '+4 days'),
   'Сидоров Сидор (автор) → Демо Пользователь (согласование) → Петров Пётр (согласование)'),
  (102, 'Подготовка квартального отчёта', 2, NULL, 'Н', 'W', 'Обычная', datetime('now', 'localtime', '-5 days'), datetime('now', 'localtime', '+10 days'),
   'Петров Пётр (автор) → Демо Пользователь (исполнение) → Сидоров Сидор (утверждение)'),
  (103, 'Проверка счетов поставщиков', 1, NULL, 'Н', 'W', 'Обычная', datetime('now', 'localtime', '-3 days'), datetime('now', 'localtime', '+2 days'),
   'Демо Пользователь (автор) → Петров Пётр (проверка)'),
  (104, 'Приказ об отпусках', 3, NULL, 'Н', 'W', 'Низкая', datetime('now', 'localtime', '-2 days'), NULL,
   'Сидоров Сидор (автор) → Демо Пользователь (ознакомление) → Петров Пётр (подписание)'),
  (105, 'Закупка оргтехники', 2, NULL, 'Н', 'W', 'Обычная', datetime('now', 'localtime', '-1 days'), datetime('now', 'localtime', '+7 days'),
   'Петров Пётр (автор) → Демо Пользователь (согласование) → Сидоров Сидор (утверждение)'),
  (106, 'Юридическая экспертиза договора №17', 3, 101, 'Н', 'W', 'Высокая', datetime('now', 'localtime', '-4 days'), datetime('now', 'localtime', '+3 days'),
   'Сидоров Сидор (автор) → Демо Пользователь (заключение) → Петров Пётр (замечания)');

INSERT INTO SBTaskJob VALUES
  (201, 101, 'J', 'На подписании', 'Согласовать договор поставки №17', 1, 'W', 'Высокая', datetime('now', 'localtime', '-6 days'), datetime('now', 'localtime', '+4 days'), 0, 0, 0, 1),
  (202, 102, 'J', 'Задание', 'Предоставить данные для отчёта', 1, 'W', 'Обычная', datetime('now', 'localtime', '-5 days'), datetime('now', 'localtime', '+8 days'), 0, 0, 0, 1),
  (203, 104, 'N', 'Уведомление', 'Ознакомиться с приказом об отпусках', 1, 'W', 'Низкая', datetime('now', 'localtime', '-2 days'), NULL, 1, 0, 0, 0),
  (204, 105, 'J', 'На бумажном исполнении', 'Согласовать заявку на оргтехнику', 1, 'W', 'Обычная', datetime('now', 'localtime', '-1 days'), datetime('now', 'localtime', '+5 days'), 1, 0, 0, 1),
  (205, 106, 'J', 'Задание', 'Дать заключение по договору №17', 1, 'W', 'Высокая', datetime('now', 'localtime', '-4 days'), datetime('now', 'localtime', '+3 days'), 0, 0, 0, 1),
  (206, 102, 'J', 'Задание', 'Проверить раздел отчёта', 1, 'D', 'Обычная', datetime('now', 'localtime', '-5 days'), datetime('now', 'localtime', '-1 days'), 1, 1, 0, 2),
  (211, 101, 'J', 'На подписании', 'Завизировать договор поставки №17', 2, 'W', 'Высокая', datetime('now', 'localtime', '-6 days'), datetime('now', 'localtime', '+4 days'), 0, 0, 0, 1),
  (212, 103, 'J', 'Задание', 'Проверить счёт №45', 2, 'W', 'Обычная', datetime('now', 'localtime', '-3 days'), datetime('now', 'localtime', '+2 days'), 0, 0, 0, 1),
  (213, 103, 'J', 'Задание', 'Проверить счёт №46', 2, 'W', 'Обычная', datetime('now', 'localtime', '-3 days'), datetime('now', 'localtime', '+2 days'), 1, 0, 0, 1),
  (214, 104, 'N', 'Уведомление', 'Ознакомиться с приказом об отпусках', 2, 'W', 'Низкая', datetime('now', 'localtime', '-2 days'), NULL, 1, 0, 0, 0),
  (215, 106, 'J', 'Требуется подшивка при исполнении', 'Подготовить замечания к договору №17', 2, 'W', 'Высокая', datetime('now', 'localtime', '-4 days'), datetime('now', 'localtime', '+3 days'), 0, 0, 0, 1),
  (216, 103, 'J', 'Задание', 'Проверить счёт №47', 2, 'W', 'Обычная', datetime('now', 'localtime', '-3 days'), datetime('now', 'localtime', '+2 days'), 1, 0, 0, 1),
  (217, 104, 'J', 'На подписании', 'Подписать приказ об отпусках', 2, 'W', 'Низкая', datetime('now', 'localtime', '-2 days'), datetime('now', 'localtime', '+1 days'), 0, 0, 0, 1),
  (218, 101, 'J', 'Задание', 'Проверить реквизиты договора №17', 2, 'D', 'Обычная', datetime('now', 'localtime', '-6 days'), datetime('now', 'localtime', '-2 days'), 1, 1, 0, 2),
  (219, 103, 'J', 'На бумажном исполнении', 'Сверить акты с поставщиками', 2, 'W', 'Обычная', datetime('now', 'localtime', '-1 days'), datetime('now', 'localtime', '+6 days'), 1, 0, 0, 1),
  (221, 102, 'J', 'На подписании', 'Утвердить квартальный отчёт', 3, 'W', 'Обычная', datetime('now', 'localtime', '-1 days'), datetime('now', 'localtime', '+9 days'), 0, 0, 0, 1),
  (222, 105, 'J', 'Задание', 'Утвердить закупку оргтехники', 3, 'W', 'Обычная', datetime('now', 'localtime', '-1 days'), datetime('now', 'localtime', '+7 days'), 1, 0, 0, 1);

-- Every user may see every main task; each user acts for himself only.
INSERT INTO SBTaskAcc (TaskID, AccountID, SessionKeyPluginName) SELECT t.XRecID, u.UserID, NULL FROM SBTask t, MBUser u WHERE t.MainTaskID IS NULL;
INSERT INTO SBFullAccessRights SELECT UserID, UserID FROM MBUser;

-- Due reminders: demo 3 (301-303), petrov 8 (311-318); 304 and 319 are not due yet.
INSERT INTO SBNotification VALUES
  (301, 201, 'J', 1, datetime('now', 'localtime', '-2 hours')),
  (302, 202, 'J', 1, datetime('now', 'localtime', '-1 days')),
  (303, 103, 'T', 1, datetime('now', 'localtime', '-30 minutes')),
  (304, 204, 'J', 1, datetime('now', 'localtime', '+2 days')),
  (311, 211, 'J', 2, datetime('now', 'localtime', '-3 hours')),
  (312, 212, 'J', 2, datetime('now', 'localtime', '-1 days')),
  (313, 213, 'J', 2, datetime('now', 'localtime', '-2 days')),
  (314, 214, 'J', 2, datetime('now', 'localtime', '-90 minutes')),
  (315, 215, 'J', 2, datetime('now', 'localtime', '-10 minutes')),
  (316, 216, 'J', 2, datetime('now', 'localtime', '-5 hours')),
  (317, 102, 'T', 2, datetime('now', 'localtime', '-1 hours')),
  (318, 105, 'T', 2, datetime('now', 'localtime', '-2 days')),
  (319, 217, 'J', 2, datetime('now', 'localtime', '+1 days'));

-- The same reminders for versions before 7.16 (401-403, 411-418 due); 404 and 419 are not due yet,
-- 405 has no time and 420 is not a suspended mark.
INSERT INTO SBMarkPerfomance VALUES
  (401, 201, 'J', 1, 'S', datetime('now', 'localtime', '-2 hours')),
  (402, 202, 'J', 1, 'S', datetime('now', 'localtime', '-1 days')),
  (403, 103, 'T', 1, 'S', datetime('now', 'localtime', '-30 minutes')),
  (404, 204, 'J', 1, 'S', datetime('now', 'localtime', '+2 days')),
  (405, 205, 'J', 1, 'S', NULL),
  (411, 211, 'J', 2, 'S', datetime('now', 'localtime', '-3 hours')),
  (412, 212, 'J', 2, 'S', datetime('now', 'localtime', '-1 days')),
  (413, 213, 'J', 2, 'S', datetime('now', 'localtime', '-2 days')),
  (414, 214, 'J', 2, 'S', datetime('now', 'localtime', '-90 minutes')),
  (415, 215, 'J', 2, 'S', datetime('now', 'localtime', '-10 minutes')),
  (416, 216, 'J', 2, 'S', datetime('now', 'localtime', '-5 hours')),
  (417, 102, 'T', 2, 'S', datetime('now', 'localtime', '-1 hours')),
  (418, 105, 'T', 2, 'S', datetime('now', 'localtime', '-2 days')),
  (419, 217, 'J', 2, 'S', datetime('now', 'localtime', '+1 days')),
  (420, 219, 'J', 2, 'R', datetime('now', 'localtime', '-1 days'));

INSERT INTO SCGlobalIDCorrespondence SELECT XRecID, 1, 'ПОЛЬЗОВАТЕЛЬСКИЕ_СТАТУСЫ', 'STATUS-' || XRecID FROM SBMarkPerfomance;
