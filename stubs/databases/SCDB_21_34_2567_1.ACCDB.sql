-- Sample data for the SQLite stand-in of the Access file of province 1021: its schools and their statistics.
CREATE TABLE [A_SchoolInformation] ([sch_id] TEXT, [sch_name] TEXT);
INSERT INTO [A_SchoolInformation] VALUES ('1021010001', 'อนุบาลระยอง'), ('1021010002', 'ระยองวิทยาคม');
CREATE TABLE [A_Statistic] ([sch_id] TEXT, [sgroup] TEXT, [xstatus] TEXT, [scode] TEXT, [sCandidate] TEXT, [NumbM] INTEGER, [NumbF] INTEGER, [NumbS] INTEGER);
INSERT INTO [A_Statistic] VALUES
 ('1021XXXXXX', '101', '3', '1', 'ประถมศึกษา', 301, 287, 588),
 ('1021XXXXXX', '101', '3', '2', 'มัธยมศึกษา', 287, 301, 588),
 ('1021XXXXXX', '201', '3', '1', 'ชั้นปีที่ 1', 301, 301, 602),
 ('1021010001', '101', '1', '1', 'ประถมศึกษา', 1301, 1287, 2588),
 ('1021010001', '201', '1', '1', 'ชั้นปีที่ 1', 2301, 2287, 4588),
 ('1021010001', '201', '1', '7', 'ชั้นปีที่ 7', 3301, 3287, 6588),
 ('1021010002', '101', '1', '1', 'ประถมศึกษา', 4301, 4287, 8588);
