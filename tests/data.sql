INSERT INTO Lecturers.TLectureresInfo (LecturerID, FullName, Email, Password, MpbileNo, Nationality) VALUES
    (1, 'Ali Hassan', 'ali@example.com', 'secret1', '0770', 'Iraqi'),
    (2, 'Sara Karim', 'sara@example.com', 'secret2', '0771', 'Iraqi'),
    (3, 'Omar Said', 'omar@example.com', 'secret3', NULL, NULL);
INSERT INTO Lecturers.TLectures (LectureID, LecturerID, LectureTitle, LectureDate, LiveURL, VideoURL) VALUES
    (1, 1, 'Algebra', '2026-12-20 18:00', 'https://meet.example.com/algebra', 'https://www.youtube.com/watch?v=AAAAAAAAAAA&t=5'),
    (2, 1, 'Biology', '2026-12-21 18:00', 'https://meet.example.com/biology', 'https://youtu.be/BBBBBBBBBBB'),
    (3, 2, 'Chemistry', '2026-12-22 18:00', 'https://meet.example.com/chemistry', 'https://vimeo.com/123'),
    (4, 2, 'Drawing', '2026-12-23 18:00', 'https://meet.example.com/drawing', 'https://youtu.be/DDDDDDDDDDD'),
    (5, 3, 'Economics', '2026-12-24 18:00', 'https://meet.example.com/economics', 'https://youtu.be/EEEEEEEEEEE'),
    (6, 3, 'French', '2026-12-25 18:00', 'https://meet.example.com/french', 'https://youtu.be/FFFFFFFFFFF');
