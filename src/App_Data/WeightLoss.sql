-- Schema of the site's database (WeightLoss.sqlite), which the pages reach through the OleDb
-- stand-in. The start script runs this once, when the database is missing.
PRAGMA journal_mode = WAL;

CREATE TABLE profiles (ID INTEGER PRIMARY KEY AUTOINCREMENT, wlUsername TEXT, UserID TEXT, Name TEXT, Age INTEGER, Sex TEXT, Picture TEXT, Description TEXT, Location TEXT, Weight REAL, Height REAL, targetWeight REAL, emailAddress TEXT, Website TEXT, bgColor TEXT);
CREATE TABLE tblProgress (ID INTEGER PRIMARY KEY AUTOINCREMENT, UserID TEXT, UserName TEXT, Title TEXT, Description TEXT, Picture TEXT, Weight REAL, EntryDate DATETIME);
CREATE TABLE tblComments (ID INTEGER PRIMARY KEY AUTOINCREMENT, Addedby TEXT, Title TEXT, Details TEXT, DateAdded DATETIME, Progress_FKID INTEGER, Article_FKID INTEGER);
CREATE TABLE tblCategories (ID INTEGER PRIMARY KEY AUTOINCREMENT, CategoryName TEXT);
CREATE TABLE tblArticles (ID INTEGER PRIMARY KEY AUTOINCREMENT, Category INTEGER, Title TEXT, Picture TEXT, Details TEXT, DateAdded DATETIME, UserID TEXT);
CREATE TABLE tblArticleViews (ID INTEGER PRIMARY KEY AUTOINCREMENT, wlUserName TEXT, Article_FKID INTEGER);
CREATE TABLE tblPoints (ID INTEGER PRIMARY KEY AUTOINCREMENT, UserID TEXT, Points INTEGER, DateAdded DATETIME);
CREATE TABLE tblBMI (ID INTEGER PRIMARY KEY AUTOINCREMENT, Height REAL, Weight REAL, BMI REAL, bmiDate DATETIME, UserName TEXT);
CREATE TABLE tblProgressLikes (ID INTEGER PRIMARY KEY AUTOINCREMENT, ProgressID INTEGER, wlUserName TEXT);
CREATE TABLE tblProgressViews (ID INTEGER PRIMARY KEY AUTOINCREMENT, wlUserName TEXT, Progress_FKID INTEGER);
CREATE TABLE tblProgressRating (ID INTEGER PRIMARY KEY AUTOINCREMENT, ProgressID INTEGER, wlUserName TEXT, Rating INTEGER);
CREATE TABLE tblTags (ID INTEGER PRIMARY KEY AUTOINCREMENT, Tag TEXT);
CREATE TABLE tblTagsProgressJunction (ID INTEGER PRIMARY KEY AUTOINCREMENT, Progress_FKID INTEGER, Tag_FKID INTEGER);
CREATE TABLE tblCountries (ID INTEGER PRIMARY KEY AUTOINCREMENT, CountryName TEXT);

CREATE VIEW AvgProgressRating AS
    SELECT ProgressID, AVG(Rating) AS AvgRating FROM tblProgressRating GROUP BY ProgressID;

CREATE VIEW ProgressTagView AS
    SELECT tblProgress.ID, tblProgress.UserID, tblProgress.UserName, tblProgress.Title, tblProgress.Description,
        tblProgress.Picture, tblProgress.Weight, tblProgress.EntryDate, tblTags.Tag,
        (SELECT COUNT(*) FROM tblComments WHERE tblComments.Progress_FKID = tblProgress.ID) AS CommentsCount
    FROM tblProgress
        INNER JOIN tblTagsProgressJunction ON tblTagsProgressJunction.Progress_FKID = tblProgress.ID
        INNER JOIN tblTags ON tblTags.ID = tblTagsProgressJunction.Tag_FKID;

INSERT INTO tblCategories (CategoryName) VALUES ('Diet'), ('Exercise'), ('Nutrition'), ('Motivation'), ('Recipes'), ('Health');
INSERT INTO tblTags (Tag) VALUES ('Running'), ('Walking'), ('Gym'), ('Healthy Eating'), ('Cycling'), ('Swimming');
INSERT INTO tblCountries (CountryName) VALUES ('Australia'), ('Austria'), ('Belgium'), ('Brazil'), ('Canada'), ('China'),
    ('Denmark'), ('Finland'), ('France'), ('Germany'), ('Greece'), ('India'), ('Ireland'), ('Italy'), ('Japan'), ('Kenya'),
    ('Malaysia'), ('Mexico'), ('Netherlands'), ('New Zealand'), ('Nigeria'), ('Norway'), ('Pakistan'), ('Philippines'),
    ('Poland'), ('Portugal'), ('Singapore'), ('South Africa'), ('Spain'), ('Sweden'), ('Switzerland'), ('United Kingdom'),
    ('United States');
