CREATE TABLE Project (ID INTEGER PRIMARY KEY, Title TEXT, Author TEXT, Difficulty TEXT, Components TEXT, Costs TEXT, Duration TEXT, Instructions TEXT, Preview TEXT);
CREATE TABLE Comments (ID INTEGER PRIMARY KEY, Author TEXT, Title TEXT, CommentBody TEXT, Project_fkID INTEGER);
CREATE TABLE Rating (ID INTEGER PRIMARY KEY, Rating INTEGER, Rater TEXT, Project_ID INTEGER);
CREATE TABLE UserLikes (ID INTEGER PRIMARY KEY, Author TEXT, ProjectLike_ID INTEGER);
CREATE TABLE Catagories (ID INTEGER PRIMARY KEY, Name TEXT);
CREATE TABLE Link_ProjectCatagories (ID INTEGER PRIMARY KEY, Project_fkID INTEGER, Catagories_fkID INTEGER);
INSERT INTO Catagories (Name) VALUES ('Robotics'), ('Sensors'), ('Lighting'), ('Home automation');
