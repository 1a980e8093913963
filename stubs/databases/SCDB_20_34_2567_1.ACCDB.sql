-- Sample data for the SQLite stand-in of the Access file of province 1020: its schools and their statistics.
CREATE TABLE [A_SchoolInformation] ([sch_id] TEXT, [sch_name] TEXT);
INSERT INTO [A_SchoolInformation] VALUES ('1020010001', 'อนุบาลชลบุรี'), ('1020010002', 'ชลราษฎรอำรุง');
CREATE TABLE [A_Statistic] ([sch_id] TEXT, [sgroup] TEXT, [xstatus] TEXT, [scode] TEXT, [sCandidate] TEXT, [NumbM] INTEGER, [NumbF] INTEGER, [NumbS] INTEGER);
INSERT INTO [A_Statistic] VALUES
 ('1020XXXXXX', '101', '3', '1', 'ประถมศึกษา', 512, 498, 1010),
 ('1020XXXXXX', '101', '3', '2', 'มัธยมศึกษา', 498, 512, 1010),
 ('1020XXXXXX', '201', '3', '1', 'ชั้นปีที่ 1', 512, 512, 1024),
 ('1020010001', '101', '1', '1', 'ประถมศึกษา', 1512, 1498, 3010),
 ('1020010001', '201', '1', '1', 'ชั้นปีที่ 1', 2512, 2498, 5010),
 ('1020010001', '201', '1', '7', 'ชั้นปีที่ 7', 3512, 3498, 7010),
 ('1020010002', '101', '1', '1', 'ประถมศึกษา', 4512, 4498, 9010);
