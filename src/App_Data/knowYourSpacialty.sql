-- The site's database for SQL Server: tables as the code uses them, and their first data.
CREATE TABLE dbo.Governorate (
    MUD_ID INT NOT NULL PRIMARY KEY,
    MUD_NAME NVARCHAR(100) NOT NULL
)
GO
CREATE TABLE dbo.Edara (
    MUD_ID INT NOT NULL,
    IDARA_ID INT NOT NULL,
    IDARA_NAME NVARCHAR(100) NOT NULL
)
GO
CREATE TABLE dbo.schools (
    BCH_CODE INT NOT NULL PRIMARY KEY,
    BCH_DESC NVARCHAR(200) NOT NULL,
    MUD_ID INT NOT NULL,
    IDARA_ID INT NOT NULL,
    STAGE_ID INT NOT NULL
)
GO
CREATE TABLE dbo.StudentID (
    StudentCode INT IDENTITY(1,1) NOT NULL,
    StudentName NVARCHAR(100),
    MudName NVARCHAR(100),
    SchoolName NVARCHAR(200),
    IdaraName NVARCHAR(100),
    SpecialEdu INT,
    UserName NVARCHAR(50),
    Password NVARCHAR(50),
    RePassword NVARCHAR(50),
    Email NVARCHAR(100)
)
GO
CREATE TABLE dbo.SurveyDmain (
    DomainID INT NOT NULL PRIMARY KEY,
    DomainText NVARCHAR(100) NOT NULL,
    Domain_Decription NVARCHAR(400),
    SpecialStudy NVARCHAR(100) NOT NULL
)
GO
CREATE TABLE dbo.SurveyItem (
    ItemNo INT NOT NULL PRIMARY KEY,
    ItemCode NVARCHAR(20) NOT NULL,
    ItemText NVARCHAR(400) NOT NULL,
    ItemResultText NVARCHAR(400) NOT NULL,
    DomainID INT NOT NULL
)
GO
-- One column a SurveyItem.ItemCode; an item not answered reads 0.
CREATE TABLE dbo.SurveyItemsResponse (
    StudentCode INT NOT NULL PRIMARY KEY,
    Ling01 INT NOT NULL DEFAULT 0,
    Logic01 INT NOT NULL DEFAULT 0,
    Visual01 INT NOT NULL DEFAULT 0,
    Natural01 INT NOT NULL DEFAULT 0,
    Ling02 INT NOT NULL DEFAULT 0,
    Logic02 INT NOT NULL DEFAULT 0,
    Visual02 INT NOT NULL DEFAULT 0,
    Natural02 INT NOT NULL DEFAULT 0,
    Ling03 INT NOT NULL DEFAULT 0,
    Logic03 INT NOT NULL DEFAULT 0,
    Visual03 INT NOT NULL DEFAULT 0,
    Natural03 INT NOT NULL DEFAULT 0
)
GO
CREATE TABLE dbo.StudentResult (
    StudentCode INT NOT NULL,
    Domain_code INT NOT NULL,
    Domain_Result INT NOT NULL
)
GO
CREATE TABLE dbo.EndSurveyResponse (
    StudentCode INT NOT NULL PRIMARY KEY,
    EndSurveyResponse INT NOT NULL
)
GO
CREATE TABLE dbo.StudentCommunty (
    StudentCode INT NOT NULL,
    Comment NVARCHAR(4000) NOT NULL,
    CommentDate DATETIME NOT NULL
)
GO
INSERT INTO dbo.Governorate (MUD_ID, MUD_NAME) VALUES
    (1, N'القاهرة'),
    (2, N'الجيزة'),
    (3, N'الإسكندرية')
GO
INSERT INTO dbo.Edara (MUD_ID, IDARA_ID, IDARA_NAME) VALUES
    (1, 1, N'مصر الجديدة'),
    (1, 2, N'مدينة نصر'),
    (2, 1, N'الدقى'),
    (2, 2, N'العمرانية'),
    (3, 1, N'المنتزه'),
    (3, 2, N'وسط')
GO
-- STAGE_ID 20: secondary schools, the only ones the register page lists; 10: preparatory schools.
INSERT INTO dbo.schools (BCH_CODE, BCH_DESC, MUD_ID, IDARA_ID, STAGE_ID) VALUES
    (101, N'مدرسة مصر الجديدة الثانوية بنين', 1, 1, 20),
    (102, N'مدرسة النقراشى الثانوية بنات', 1, 1, 20),
    (103, N'مدرسة مصر الجديدة الإعدادية', 1, 1, 10),
    (104, N'مدرسة مدينة نصر الثانوية', 1, 2, 20),
    (201, N'مدرسة الدقى الثانوية', 2, 1, 20),
    (202, N'مدرسة الدقى الإعدادية', 2, 1, 10),
    (203, N'مدرسة العمرانية الثانوية', 2, 2, 20),
    (301, N'مدرسة المنتزه الثانوية', 3, 1, 20),
    (302, N'مدرسة رأس التين الثانوية', 3, 2, 20)
GO
INSERT INTO dbo.SurveyDmain (DomainID, DomainText, Domain_Decription, SpecialStudy) VALUES
    (1, N'اللغوى', N'القدرة على استخدام الكلمات والتعبير بها شفاهة وكتابة', N'الشعبة الأدبية'),
    (2, N'المنطقى الرياضى', N'القدرة على استخدام الأرقام والتفكير المنطقى', N'الشعبة العلمية رياضيات'),
    (3, N'البصرى المكانى', N'القدرة على تصور الأشكال والألوان والمكان', N'الفنون التطبيقية'),
    (4, N'الطبيعى', N'القدرة على فهم الطبيعة والكائنات الحية', N'الشعبة العلمية علوم')
GO
INSERT INTO dbo.SurveyItem (ItemNo, ItemCode, ItemText, ItemResultText, DomainID) VALUES
    (1, N'Ling01', N'أحب قراءة الكتب والقصص', N'حب القراءة', 1),
    (2, N'Logic01', N'أحب حل المسائل الحسابية', N'القدرة على حل المسائل', 2),
    (3, N'Visual01', N'أتذكر الأماكن والصور بسهولة', N'الذاكرة البصرية', 3),
    (4, N'Natural01', N'أحب رعاية النباتات والحيوانات', N'حب الطبيعة', 4),
    (5, N'Ling02', N'أستمتع بالكتابة والتعبير', N'حسن التعبير', 1),
    (6, N'Logic02', N'أحب الألغاز والألعاب المنطقية', N'التفكير المنطقى', 2),
    (7, N'Visual02', N'أحب الرسم والتلوين', N'حب الرسم', 3),
    (8, N'Natural02', N'أهتم بملاحظة الظواهر الطبيعية', N'دقة الملاحظة', 4),
    (9, N'Ling03', N'أتعلم الكلمات الجديدة بسرعة', N'ثراء المفردات', 1),
    (10, N'Logic03', N'أرتب الأشياء وفق قواعد', N'التنظيم', 2),
    (11, N'Visual03', N'أقرأ الخرائط والرسوم البيانية بسهولة', N'فهم الخرائط', 3),
    (12, N'Natural03', N'أحب الرحلات إلى الحدائق والمحميات', N'حب الاستكشاف', 4)
GO
