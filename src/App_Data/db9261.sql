CREATE SCHEMA Lecturers
GO
CREATE TABLE Lecturers.TLectureresInfo (
    LecturerID bigint NOT NULL PRIMARY KEY,
    FullName nvarchar(100) NOT NULL,
    Email nvarchar(100) NOT NULL,
    Password nvarchar(50) NOT NULL,
    MpbileNo nvarchar(20) NULL,
    Affiliation nvarchar(100) NULL,
    Nationality nvarchar(50) NULL,
    Note nvarchar(500) NULL
)
GO
CREATE TABLE Lecturers.TLectures (
    LectureID bigint NOT NULL PRIMARY KEY,
    LecturerID bigint NOT NULL,
    LectureTitle nvarchar(200) NOT NULL,
    LectureDate datetime NOT NULL,
    LiveURL nvarchar(300) NULL,
    VideoURL nvarchar(300) NULL
)
GO
