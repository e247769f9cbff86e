-- The tables and views that the screens and ClsClasses read. Plain CREATE and INSERT only, so that
-- SQL Server and the SQLite-backed stand-in in stubs/SqlServer both run it.
-- Dates and times are the "yyyy/MM/dd" and "HH:mm:ss" strings that FrmAttendanceNotes writes.
CREATE TABLE EmployeesDetails (EmployeeCode nvarchar(20), EmployeeNameA nvarchar(100), EmployeeNameE nvarchar(100), ChType bit, ResidenceNo nvarchar(20), PassportNo nvarchar(20), Mobile nvarchar(20), Active int);
-- ChType is given as the text 'True' or 'False', the strings that FrmSearchEmployees compares it with.
CREATE VIEW ViewEmployessStatus AS SELECT EmployeeCode, EmployeeNameA, EmployeeNameE, CASE WHEN ChType = 1 THEN 'True' ELSE 'False' END AS ChType, ResidenceNo, PassportNo, Mobile, Active FROM EmployeesDetails;
CREATE TABLE AutoAttendance (EmployeeCode nvarchar(20), DateInsert nvarchar(10), TimeInsert nvarchar(8), DeveID int);
CREATE VIEW ViewAutoAttendance AS SELECT A.EmployeeCode, E.EmployeeNameA, A.DateInsert, A.TimeInsert, A.DeveID FROM AutoAttendance A LEFT JOIN EmployeesDetails E ON E.EmployeeCode = A.EmployeeCode;
-- TypeCalendarNo: 0 Gregorian, 1 Hijri.
CREATE TABLE SettingSystemHR (TypeCalendarNo int);
INSERT INTO SettingSystemHR (TypeCalendarNo) VALUES (0);
CREATE TABLE PermissionsListHR (PermissionsCode int, PerName nvarchar(100), Eng nvarchar(100), PerParent int);
INSERT INTO PermissionsListHR (PermissionsCode, PerName, Eng, PerParent) VALUES (1, N'إدارة الملفات', N'Files Manager', 0);
INSERT INTO PermissionsListHR (PermissionsCode, PerName, Eng, PerParent) VALUES (2, N'البيانات الأساسية', N'Basic Data', 0);
INSERT INTO PermissionsListHR (PermissionsCode, PerName, Eng, PerParent) VALUES (3, N'ملف الموظفين', N'Employees File', 0);
INSERT INTO PermissionsListHR (PermissionsCode, PerName, Eng, PerParent) VALUES (4, N'الحضور والانصراف', N'Attendance', 0);
INSERT INTO PermissionsListHR (PermissionsCode, PerName, Eng, PerParent) VALUES (5, N'الرواتب', N'Salary', 0);
INSERT INTO PermissionsListHR (PermissionsCode, PerName, Eng, PerParent) VALUES (6, N'الحسابات', N'Accounting', 0);
INSERT INTO PermissionsListHR (PermissionsCode, PerName, Eng, PerParent) VALUES (7, N'التذكير', N'Reminders', 0);
INSERT INTO PermissionsListHR (PermissionsCode, PerName, Eng, PerParent) VALUES (8, N'النماذج', N'Forms', 0);
INSERT INTO PermissionsListHR (PermissionsCode, PerName, Eng, PerParent) VALUES (9, N'التقارير', N'Reports', 0);
INSERT INTO PermissionsListHR (PermissionsCode, PerName, Eng, PerParent) VALUES (10, N'النظام', N'System', 0);
CREATE TABLE FingerprintDevices (DeviceNo int, AddressIP nvarchar(50));
CREATE TABLE MessagesHR (MsgName nvarchar(50), MsgA nvarchar(200), MsgE nvarchar(200));
INSERT INTO MessagesHR (MsgName, MsgA, MsgE) VALUES (N'TranaferDate', N'تم نقل البيانات بنجاح', N'The data was transferred successfully');
INSERT INTO MessagesHR (MsgName, MsgA, MsgE) VALUES (N'HeaderRepN', N'نقل البيانات', N'Data transfer');
