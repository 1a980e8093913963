-- Sample data for the SQLite stand-in of the Access file information.accdb: the office (datagroup '0') and its provinces (datagroup '1').
CREATE TABLE [information] ([code] TEXT, [description] TEXT, [databasename] TEXT, [datanumber] INTEGER, [dataterm] TEXT, [datayear] TEXT, [datapassword] TEXT, [datagroup] TEXT);
INSERT INTO [information] VALUES ('0000', 'สำนักงานศึกษาธิการภาค 6', 'ฐานข้อมูลสารสนเทศโรงเรียน', 0, '', '', '', '0');
INSERT INTO [information] VALUES ('1020', 'ชลบุรี', 'SCDB_20', 0, '1', '2567', '2020', '1');
INSERT INTO [information] VALUES ('1021', 'ระยอง', 'SCDB_21', 0, '1', '2567', '2121', '1');
INSERT INTO [information] VALUES ('1022', 'ตราด', 'SCDB_22', 0, '1', '2567', '2222', '1');
