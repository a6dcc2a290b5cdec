-- The survey database: every table and column that the program's SQL reads or writes.
-- Make a database file from it with: sqlite3 LANMEROAnnualPRIRIFEN2015.mdb < schema.sql
-- Yes/No columns are YESNO; the first user is Administrator, password admin (stored encoded
-- with its user code, as modEncryption.Encode_Decode_Password encodes it). User names match
-- without regard to case, as Jet matches text.

CREATE TABLE GlobalSec (UserCode INTEGER PRIMARY KEY, UserName TEXT COLLATE NOCASE, UserPassword TEXT, SystemAdmin YESNO, SystemUser YESNO, CaptureID SMALLINT);
INSERT INTO GlobalSec VALUES (1, 'Administrator', 'GOQvf', 1, 1, 1);

CREATE TABLE DataLogTable (SYear TEXT, UserName TEXT, UserCode INTEGER, DataTable TEXT, NatEMIS DOUBLE, EntryDate DATETIME);

CREATE TABLE tbl_General_Information (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureID SMALLINT, Centres_Name TEXT, HostCentre_EmisNo TEXT,
  AccommodationType TEXT, CentreType TEXT, BuildingOwnership TEXT, ClosestTown TEXT, Distance TEXT, Region TEXT, District TEXT, Circuit TEXT,
  Physical_Building TEXT, Physical_StreetNumber TEXT, Physical_Street TEXT, Physical_Town TEXT, Physical_Code TEXT,
  Postal_Box TEXT, Postal_Bag TEXT, Postal_Office TEXT, Postal_Town TEXT, Postal_Code TEXT,
  Telephone_Number TEXT, TeleFax_Number TEXT, Telephone_HomeNumber TEXT, CellPhone TEXT, Email TEXT, Municipality TEXT,
  YearUpdated TEXT, CentreManager TEXT, AdminComputer DOUBLE, InternetAccess DOUBLE, Longitude DOUBLE, Latitude DOUBLE);

CREATE TABLE tbl_Annual_Fee (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, LevelCD SMALLINT, Fee DOUBLE);
CREATE TABLE tbl_Duration_Operational (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, DaysOperational DOUBLE, HoursOperational TEXT);
CREATE TABLE tbl_Time_Operational (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, TimeOperationalCD SMALLINT, Answer SMALLINT);
CREATE TABLE tbl_CentreManagement (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, CentreManagementCD SMALLINT, Answer TEXT);
CREATE TABLE tbl_Levels_Offered (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, LevelCD SMALLINT, Answer SMALLINT);
CREATE TABLE tbl_StaffCount (NatEMIS DOUBLE, StaffCategoryCD SMALLINT, GenderCD SMALLINT, RemunerationCD SMALLINT, DurationCD SMALLINT,
  AppointmentNatureCD SMALLINT, DataYear SMALLINT, Quantity INTEGER, CaptureCD SMALLINT);

CREATE TABLE tbl_Learner_Enrolled (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, LevelCD SMALLINT, GenderCD SMALLINT, Quantity INTEGER);
CREATE TABLE tbl_Learner_Enrolled_Citizenship (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, LevelCD SMALLINT, GenderCD SMALLINT, CitezenshipCD SMALLINT, Quantity INTEGER);
CREATE TABLE tbl_Learner_Race (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, LevelCD SMALLINT, GenderCD SMALLINT, RaceCD SMALLINT, LSEN_YN YESNO, Quantity INTEGER);
CREATE TABLE tbl_Learner_AgeEnrolment (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, Age SMALLINT, LevelCD SMALLINT, GenderCD SMALLINT, LSEN_YN YESNO, Quantity INTEGER);
CREATE TABLE tbl_Learner_AgePromotion (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, Age SMALLINT, LevelCD SMALLINT, GenderCD SMALLINT, Quantity INTEGER);
CREATE TABLE tbl_Learner_Language (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, LevelCD SMALLINT, LanguageCD SMALLINT, LanguageTypeCD SMALLINT, LSEN_YN YESNO, Quantity INTEGER);
CREATE TABLE tbl_Learner_LearningLanguage (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, LevelCD SMALLINT, GenderCD SMALLINT, LearningLanguageCD SMALLINT, Quantity INTEGER);
CREATE TABLE tbl_Learner_FirstTime_Enrolment (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, LevelCD SMALLINT, GenderCD SMALLINT, Quantity INTEGER);
CREATE TABLE tbl_Learner_EmploymentStatus (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, LevelCD SMALLINT, GenderCD SMALLINT, EmploymentStatusCD SMALLINT, Quantity INTEGER);
CREATE TABLE tbl_Learner_Disability (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, LevelCD SMALLINT, GenderCD SMALLINT, DisabilityCD SMALLINT, Quantity INTEGER);
CREATE TABLE tbl_Learner_LearningProgramme (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, LevelCD SMALLINT, GenderCD SMALLINT, LearningProgrammeCD SMALLINT, Quantity INTEGER);
CREATE TABLE tbl_Learner_FETProgrammes (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, LevelCD SMALLINT, GenderCD SMALLINT, ProgrammeCD SMALLINT, Quantity INTEGER);
CREATE TABLE tbl_Learner_Placement_Test (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, LearningAreaCD SMALLINT, LevelCD SMALLINT, Quantity INTEGER);
CREATE TABLE tbl_Learner_OrdinarySchools (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, GradeCD SMALLINT, GenderCD SMALLINT, Quantity INTEGER);
CREATE TABLE tbl_Learner_Success (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, LearningAreaCD SMALLINT, LevelCD SMALLINT, GenderCD SMALLINT, SuccessCD SMALLINT, Quantity INTEGER);

CREATE TABLE tbl_Educator_Information (NatEMIS DOUBLE, ProvinceCD SMALLINT, DataYear SMALLINT, IDNumber TEXT, Title TEXT, Surname TEXT, Initials TEXT,
  PersalNo DOUBLE, EmployeeNumber DOUBLE, SACE TEXT, DateOfBirth TEXT, GenderCD SMALLINT, RaceCD SMALLINT, HomeLanguageCD SMALLINT,
  Citizenship SMALLINT, CitizenshipCountry TEXT, DisabilityCD SMALLINT, DisabilityOther TEXT, Telephone_Home TEXT, CellPhone TEXT,
  Category SMALLINT, ActualCategoryCD SMALLINT, AppointmentDurationCD SMALLINT, NatureOfAppointmentCD SMALLINT, RemunerationCD SMALLINT,
  ICTUsage SMALLINT, ActiveStatus YESNO, QualificationCategory DOUBLE, CaptureCD SMALLINT);
CREATE TABLE tbl_Educator_QualificationTypes (NatEMIS DOUBLE, IDNumber TEXT, DataYear SMALLINT, QualificationCD SMALLINT, QulificationCategory DOUBLE);
CREATE TABLE tbl_Educator_Training (NatEMIS DOUBLE, IDNumber TEXT, CaptureCD SMALLINT, DataYear SMALLINT, CourseName TEXT, CourseHours DOUBLE,
  CourseProvider TEXT, Own TEXT, Department TEXT);

CREATE TABLE tbl_Satellite_Information (SatelliteNumber INTEGER PRIMARY KEY AUTOINCREMENT, MainCentreNumber DOUBLE, ProvinceCD SMALLINT, CaptureID SMALLINT,
  Satellite_Name TEXT, FETHeadOffice TEXT, FETHeadOfficeDistance DOUBLE, FETCampus TEXT, FETCampusDistance DOUBLE, Region TEXT, District TEXT, Circuit TEXT,
  Physical_Building TEXT, Physical_StreetNumber TEXT, Physical_Street TEXT, Physical_Town TEXT, Physical_Code TEXT,
  Postal_Box TEXT, Postal_Bag TEXT, Postal_Office TEXT, Postal_Town TEXT, Postal_Code TEXT,
  Telephone_Number TEXT, TeleFax_Number TEXT, Telephone_HomeNumber TEXT, Email TEXT, Municipality TEXT, YearUpdated TEXT, SatelliteManager TEXT,
  AdminComputer DOUBLE, InternetAccess DOUBLE, Longitude DOUBLE, Latitude DOUBLE);
CREATE TABLE tbl_Satellite_Duration (SatelliteNumber INTEGER, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, DaysOperational DOUBLE, HoursOperational TEXT);
CREATE TABLE tbl_Satellite_Time (SatelliteNumber INTEGER, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, TimeOperationalCD SMALLINT, Answer SMALLINT);

CREATE TABLE tbl_AnnexureA (NatEMIS DOUBLE, ProvinceCD SMALLINT, CaptureCD SMALLINT, DataYear SMALLINT, CountryCD SMALLINT, Quantity INTEGER);
