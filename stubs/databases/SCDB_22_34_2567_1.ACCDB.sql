-- Sample data for the SQLite stand-in of the Access file of province 1022: a province with no schools yet.
CREATE TABLE [A_SchoolInformation] ([sch_id] TEXT, [sch_name] TEXT);
