-- Lorvera_v2.mdb: the schema and a sample data set. The build runs this script with sqlite3 to make
-- the database file beside Lorvera.exe where there is none.

CREATE TABLE tblDepartments (
    Dept_ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Dept_Name TEXT NOT NULL,
    Dept_ImagePrefix TEXT NOT NULL
);

CREATE TABLE tblModules (
    Mod_ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Mod_Name TEXT NOT NULL,
    Mod_UseStandard INTEGER NOT NULL DEFAULT 0,
    Mod_UseManagement INTEGER NOT NULL DEFAULT 0,
    Mod_MaxQuestions INTEGER NOT NULL,
    Mod_Weight INTEGER NOT NULL,
    Mod_ImageQuestion TEXT
);

CREATE TABLE tblQuestions (
    Qus_ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Qus_DepartmentID INTEGER NOT NULL REFERENCES tblDepartments (Dept_ID),
    Qus_ModuleID INTEGER NOT NULL REFERENCES tblModules (Mod_ID),
    Qus_Number INTEGER NOT NULL,
    Qus_QuestionType TEXT NOT NULL,
    Qus_Text TEXT NOT NULL,
    Qus_OptionA TEXT NOT NULL,
    Qus_OptionB TEXT NOT NULL,
    Qus_OptionC TEXT NOT NULL,
    Qus_OptionD TEXT NOT NULL,
    Qus_CorrectOption TEXT NOT NULL
);

CREATE TABLE tblApplicants (
    App_ID INTEGER PRIMARY KEY AUTOINCREMENT,
    App_FirstName TEXT,
    App_LastName TEXT,
    App_DocumentNo TEXT,
    App_Position TEXT,
    App_Nationality TEXT,
    App_BirthDate DATETIME,
    App_Department INTEGER REFERENCES tblDepartments (Dept_ID),
    App_ExamStart DATETIME,
    App_ExamEnd DATETIME,
    App_TotalScore DOUBLE
);

CREATE TABLE tblAnswers (
    Answer_ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Answer_ApplicantID INTEGER NOT NULL REFERENCES tblApplicants (App_ID),
    Answer_QuestionID INTEGER NOT NULL REFERENCES tblQuestions (Qus_ID),
    Answer_SelectedOption TEXT,
    Answer_IsCorrect BIT NOT NULL DEFAULT 0
);

CREATE TABLE tblResults (
    Res_ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Res_ApplicantID INTEGER NOT NULL REFERENCES tblApplicants (App_ID),
    Res_ModuleID INTEGER NOT NULL REFERENCES tblModules (Mod_ID),
    Res_Score INTEGER NOT NULL
);

CREATE VIEW _vwGetDepartmentFromTestResults AS
SELECT tblAnswers.Answer_ID AS ANSWER_ID, tblApplicants.App_ID AS APP_ID, tblDepartments.Dept_Name AS DEPT_Name,
       tblModules.Mod_ID AS MOD_ID, tblModules.Mod_Name AS MOD_Name, tblQuestions.Qus_Number AS QUS_Number
FROM tblAnswers
INNER JOIN tblApplicants ON tblApplicants.App_ID = tblAnswers.Answer_ApplicantID
INNER JOIN tblQuestions ON tblQuestions.Qus_ID = tblAnswers.Answer_QuestionID
INNER JOIN tblDepartments ON tblDepartments.Dept_ID = tblQuestions.Qus_DepartmentID
INNER JOIN tblModules ON tblModules.Mod_ID = tblQuestions.Qus_ModuleID;

-- The IDs are the Tags of the exam window's department buttons: first level 2 to 9 (a Tag of 1
-- selects nothing), Junior Management (the "+" departments) 10 to 13, Hot Kitchen 19 to 22.
INSERT INTO tblDepartments (Dept_ID, Dept_Name, Dept_ImagePrefix) VALUES
    (2, 'Restaurant', 'RES'), (3, 'Bar', 'BAR'), (4, 'Housekeeping', 'HSK'), (5, 'Galley Service', 'GAL'),
    (6, 'Sommelier', 'SOM'), (7, 'Butchery', 'BUT'), (8, 'Bakery', 'BAK'), (9, 'Pastry', 'PAS'),
    (10, 'Culinary +', 'CULP'), (11, 'Pastry +', 'PASP'), (12, 'Bakery +', 'BAKP'), (13, 'Butchery +', 'BUTP'),
    (19, 'Continental Kitchen', 'CON'), (20, 'Asian Kitchen', 'ASI'), (21, 'South American Kitchen', 'SAM'),
    (22, 'Indian Kitchen', 'IND');

-- Five modules for each position; in each set the questions add up to 50 and the weights to 150.
-- The department modules are 5 (Entry Level) and 22 (Junior Management).
INSERT INTO tblModules (Mod_ID, Mod_Name, Mod_UseStandard, Mod_UseManagement, Mod_MaxQuestions, Mod_Weight, Mod_ImageQuestion) VALUES
    (1, 'English', 1, 0, 12, 36, 'Look at the picture and choose the word that fits it.'),
    (2, 'Hygiene and Safety', 2, 0, 10, 30, 'Look at the picture and choose what is wrong in it.'),
    (3, 'Customer Service', 3, 0, 8, 24, 'Look at the picture and choose what the guest needs.'),
    (4, 'Numeracy', 4, 0, 10, 30, 'Look at the picture and choose the right count.'),
    (5, 'Department Skills', 5, 0, 10, 30, 'Look at the picture and choose the name of the item.'),
    (18, 'Business English', 0, 1, 10, 30, 'Look at the chart and choose the statement that fits it.'),
    (19, 'Food Safety Management', 0, 2, 10, 30, 'Look at the picture and choose the corrective action.'),
    (20, 'Leadership', 0, 3, 10, 30, 'Look at the picture and choose the best way to lead the team.'),
    (21, 'Cost Control', 0, 4, 10, 30, 'Look at the sheet and choose the right total.'),
    (22, 'Department Management', 0, 5, 10, 30, 'Look at the picture and choose the name of the item.');

-- Sample questions: for each department, three more than Mod_MaxQuestions in each module of its
-- position. Every fourth one is a drag-order question ("m"), the second of each module an image
-- question; Qus_Number counts within the department.
WITH RECURSIVE seq(n) AS (SELECT 1 UNION ALL SELECT n + 1 FROM seq WHERE n < 20),
sample AS (
    SELECT d.Dept_ID, d.Dept_Name, m.Mod_ID, m.Mod_Name, seq.n,
           ROW_NUMBER() OVER (PARTITION BY d.Dept_ID ORDER BY m.Mod_ID, seq.n) AS num
    FROM tblDepartments d
    INNER JOIN tblModules m ON (d.Dept_Name LIKE '%+%' AND m.Mod_UseManagement > 0)
                            OR (d.Dept_Name NOT LIKE '%+%' AND m.Mod_UseStandard > 0)
    INNER JOIN seq ON seq.n <= m.Mod_MaxQuestions + 3
)
INSERT INTO tblQuestions (Qus_DepartmentID, Qus_ModuleID, Qus_Number, Qus_QuestionType, Qus_Text,
                          Qus_OptionA, Qus_OptionB, Qus_OptionC, Qus_OptionD, Qus_CorrectOption)
SELECT Dept_ID, Mod_ID, num,
       CASE WHEN n % 4 = 0 THEN 'm' ELSE 's' END,
       CASE WHEN n % 4 = 0 THEN 'Put these ' || Mod_Name || ' steps for ' || Dept_Name || ' in order (' || n || ').'
            WHEN n = 2 THEN '[image question]'
            ELSE 'Sample ' || Mod_Name || ' question ' || n || ' for ' || Dept_Name || ': which answer is right?' END,
       CASE WHEN n % 4 = 0 THEN 'Step P' ELSE 'Answer one' END,
       CASE WHEN n % 4 = 0 THEN 'Step Q' ELSE 'Answer two' END,
       CASE WHEN n % 4 = 0 THEN 'Step R' ELSE 'Answer three' END,
       CASE WHEN n % 4 = 0 THEN 'Step S' ELSE 'Answer four' END,
       CASE WHEN n % 4 = 0 THEN CASE n % 3 WHEN 0 THEN 'C,A,D,B' WHEN 1 THEN 'B,D,A,C' ELSE 'D,C,B,A' END
            ELSE substr('ABCD', (n / 4 + n) % 4 + 1, 1) END
FROM sample;
