-- Tables of the club database, with the columns the project's SQL names. Run once on an
-- empty database when the club stand-in first starts; no rows are put in.
-- Dates the programs write as text stay TEXT; tblFileUpdate.CreationDate is a date-time.

CREATE TABLE tblUsers (oID INTEGER PRIMARY KEY AUTOINCREMENT, UserN TEXT, Password TEXT,
  tblClub_oID INTEGER);

CREATE TABLE tblPhoto (oID INTEGER PRIMARY KEY AUTOINCREMENT, Image TEXT, caption TEXT,
  user_oID INTEGER);

CREATE TABLE tblFileUpdate (oID INTEGER PRIMARY KEY AUTOINCREMENT, FileName TEXT,
  CreationDate DATETIME);

CREATE TABLE tblClubsLocation (oID INTEGER PRIMARY KEY AUTOINCREMENT, tblClub_oID INTEGER,
  Name TEXT, City TEXT, State TEXT, Zip TEXT, County TEXT, LastAccessed TEXT);

CREATE TABLE tblClubsSightCond (oID INTEGER PRIMARY KEY AUTOINCREMENT, tblClub_oID INTEGER,
  tblClubsLocation_oID INTEGER, Date TEXT, DateInfo TEXT);

CREATE TABLE tblClubsSightings (oID INTEGER PRIMARY KEY AUTOINCREMENT, tblClub_oID INTEGER,
  tblClubsSightCond_oID INTEGER, tblClubsLocation_oID INTEGER, Date TEXT, Time TEXT,
  Quantity TEXT, Type TEXT, Activity TEXT);

CREATE TABLE tblClubsCalendar (oID INTEGER PRIMARY KEY AUTOINCREMENT, tblClubs_oID INTEGER,
  textdate TEXT, displayText TEXT);

CREATE TABLE tblClubstblHarvestData (oID INTEGER PRIMARY KEY AUTOINCREMENT,
  tlbClub_oID INTEGER, tblClubsLocation_oID INTEGER, Date TEXT, DateInfo TEXT, Time TEXT,
  Type TEXT, Age TEXT, LiveWeight TEXT, DressWeight TEXT, Weapon TEXT, Lactation TEXT,
  BodyCond TEXT, KidneyFatIndex TEXT, BoneMarrowColor TEXT, Comments TEXT, ScoreClub TEXT,
  ScoreType TEXT, TipSpread TEXT, GreatestSpread TEXT, InsideSpread TEXT, LTotPoint TEXT,
  RTotPoint TEXT, LAbPoint1 TEXT, RAbPoint1 TEXT, LAbPoint2 TEXT, RAbPoint2 TEXT, LAbPoint3 TEXT,
  RAbPoint3 TEXT, LAbPoint4 TEXT, RAbPoint4 TEXT, LAbPoint5 TEXT, RAbPoint5 TEXT, LAbPoint6 TEXT,
  RAbPoint6 TEXT, LAbPoint7 TEXT, RAbPoint7 TEXT, LAbPoint8 TEXT, RAbPoint8 TEXT, LAbPoint9 TEXT,
  RAbPoint9 TEXT, LAbPoint10 TEXT, RAbPoint10 TEXT, LAbPoint11 TEXT, RAbPoint11 TEXT,
  LMainBeam TEXT, RMainBeam TEXT, LG1 TEXT, RG1 TEXT, LG2 TEXT, RG2 TEXT, LG3 TEXT, RG3 TEXT,
  LG4 TEXT, RG4 TEXT, LG5 TEXT, RG5 TEXT, LG6 TEXT, RG6 TEXT, LG7 TEXT, RG7 TEXT, LH1 TEXT,
  RH1 TEXT, LH2 TEXT, RH2 TEXT, LH3 TEXT, RH3 TEXT, LH4 TEXT, RH4 TEXT, Score TEXT, [File] TEXT,
  LastAccessed TEXT);
