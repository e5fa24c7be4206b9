-- Tables the program's jobs read and write, in SQLite's dialect. odbc/env.sh makes each DSN's
-- file (gsgo, gsgocmcloud, gsgofpcloud, gsgoips) from this one schema, so every file has every
-- table. Columns and types come from the code's own CREATE TABLE statements (clsWorkFlows.vb,
-- frmGISSpatial.2.vb), which are T-SQL and fail on SQLite, or, where the code has none, from the
-- columns the code reads and writes. GsID is the key OdbcCommandBuilder needs; text columns
-- without a length in the code are NVARCHAR(250), as in the code's own tables. No rows.

-- DSN GsGoCMCloud (the workflow database).
-- Workflow list: WorkflowWizard, frmWorkflows, frmAutoODBCUpdate (reportlocaltime), frmDesktop.
-- clsWorkFlows.CreateWorkFlowTable; WorkFlowWizard.7.vb FillWorkflows adds the last six columns
-- and fills them with 0 and ''.
CREATE TABLE IF NOT EXISTS GsWorkflows (
  GsID INTEGER PRIMARY KEY AUTOINCREMENT,
  WFName NVARCHAR(250), WFTable NVARCHAR(250), WFDescription NVARCHAR(250),
  WFSettings NVARCHAR(250), WFFeature NVARCHAR(250),
  ReportLocalTime INT DEFAULT 0, WFNotifications INT DEFAULT 0,
  WFNField1 NVARCHAR(250) DEFAULT '', WFNField2 NVARCHAR(250) DEFAULT '',
  WFNMap NVARCHAR(250) DEFAULT '', WFNGroup NVARCHAR(250) DEFAULT '');

-- Relates of a workflow layer (WorkflowWizard W3, clsWorkFlows.UpdateWFRelates).
CREATE TABLE IF NOT EXISTS GsWorkflowsRelates (
  GsID INTEGER PRIMARY KEY AUTOINCREMENT,
  WFName NVARCHAR(250), RelateTable NVARCHAR(250), LayerField NVARCHAR(250),
  RelateField NVARCHAR(250), ReportTemplate NVARCHAR(250));

-- Update processes (frmWorkflows, frmInspectionUpdate, clsWorkFlows.UpdateProcessTable).
CREATE TABLE IF NOT EXISTS GsGoUpdateProcesses (
  GsID INTEGER PRIMARY KEY AUTOINCREMENT,
  ProcessName NVARCHAR(250), FromTable NVARCHAR(250), ToTable NVARCHAR(250),
  ProcessActive INT, XYUpdate INT, WorkFlowID INT);

-- Notifications (WorkflowWizard W8). Column order matters: the T-SQL trigger inserts by position.
CREATE TABLE IF NOT EXISTS GsNotifications (
  GsID INTEGER PRIMARY KEY AUTOINCREMENT,
  MUID_G NVARCHAR(50), SourceTable NVARCHAR(50), SourceWhere NVARCHAR(250),
  NotifyAction NVARCHAR(50), ActionComplete INT DEFAULT 0, Created DATETIME, DateSent DATETIME,
  SubjectField NVARCHAR(50), SubjectText NVARCHAR(250), MapName NVARCHAR(250),
  NotifyGroup NVARCHAR(250));

-- Pick-list options of form fields (frmLogon, frmDesktop.8, UpdateODBCFieldOption2, WorkflowWizard
-- W5); on GsGoIPS also written by frmIPSTools from tblCharTypes.
CREATE TABLE IF NOT EXISTS GsGoFieldOptions (
  GsID INTEGER PRIMARY KEY AUTOINCREMENT,
  GsFieldName NVARCHAR(250), GsFieldOption TEXT, GsFieldAlias TEXT, WebID NVARCHAR(50));

-- Emergency events (frmODBCEventID, SetEMEventID, the "em" views). Active/ActiveYR are read as
-- Booleans, so they stay BIT.
CREATE TABLE IF NOT EXISTS tblEvent_ID (
  GsID INTEGER PRIMARY KEY AUTOINCREMENT,
  Event_ID NVARCHAR(10) NOT NULL, Active BIT NOT NULL, ActiveYR BIT NOT NULL,
  Description NVARCHAR(250));

-- Web layers (frmGISSpatial, frmMapSettings; clsWorkFlows.CreateGSLayersTable).
CREATE TABLE IF NOT EXISTS GsLayers (
  GsID INTEGER PRIMARY KEY AUTOINCREMENT,
  WebID NVARCHAR(250), GOUID NVARCHAR(250), LayerID NVARCHAR(250), LayerName NVARCHAR(250),
  LayerType NVARCHAR(250), LayerDescription NVARCHAR(250), LayerWhere NVARCHAR(250),
  FeatureCnt INT, minx FLOAT, miny FLOAT, maxx FLOAT, maxy FLOAT, ZoomMin INT, ZoomMax INT,
  LayerStyle NVARCHAR(250));

-- Tables clsAutoProcess writes besides the table a process is set to (J2): UpdateCallResolved on
-- GsCitizenCall, UpdateNextInspDate on the other three. They are workflow tables, so they carry
-- the columns of clsWorkFlows.CreateWorkFlow (point type, with its defaults), WebID (read for
-- "ma"/"ma2" accounts) and the columns clsAutoProcess sets. A process may also write straight
-- into one of them.
CREATE TABLE IF NOT EXISTS GsCitizenCall (
  GsID INTEGER PRIMARY KEY AUTOINCREMENT,
  MUID_G NVARCHAR(50), LINKID NVARCHAR(50), PROJECTID NVARCHAR(50), WebID NVARCHAR(50),
  XLong FLOAT DEFAULT 0, YLat FLOAT DEFAULT 0, FORMID NVARCHAR(50), DEVICEID NVARCHAR(50),
  FlagReview NVARCHAR(50) DEFAULT 0, FlagDelete INT DEFAULT 0, FlagActive INT DEFAULT 1,
  FlagProcess INT DEFAULT 1, ReportDate DATETIME, Created DATETIME, LastUpdated DATETIME,
  GPSINFO NVARCHAR(255), GSLength FLOAT, GSArea FLOAT, GEOMETRY TEXT,
  minx FLOAT, miny FLOAT, maxx FLOAT, maxy FLOAT,
  CallResolved NVARCHAR(250), CallResolvedDate DATETIME);

CREATE TABLE IF NOT EXISTS GsPostConstruction (
  GsID INTEGER PRIMARY KEY AUTOINCREMENT,
  MUID_G NVARCHAR(50), LINKID NVARCHAR(50), PROJECTID NVARCHAR(50), WebID NVARCHAR(50),
  XLong FLOAT DEFAULT 0, YLat FLOAT DEFAULT 0, FORMID NVARCHAR(50), DEVICEID NVARCHAR(50),
  FlagReview NVARCHAR(50) DEFAULT 0, FlagDelete INT DEFAULT 0, FlagActive INT DEFAULT 1,
  FlagProcess INT DEFAULT 1, ReportDate DATETIME, Created DATETIME, LastUpdated DATETIME,
  GPSINFO NVARCHAR(255), GSLength FLOAT, GSArea FLOAT, GEOMETRY TEXT,
  minx FLOAT, miny FLOAT, maxx FLOAT, maxy FLOAT,
  Insp_Freq NVARCHAR(250), Next_Insp DATETIME);

CREATE TABLE IF NOT EXISTS GsConstructionSite (
  GsID INTEGER PRIMARY KEY AUTOINCREMENT,
  MUID_G NVARCHAR(50), LINKID NVARCHAR(50), PROJECTID NVARCHAR(50), WebID NVARCHAR(50),
  XLong FLOAT DEFAULT 0, YLat FLOAT DEFAULT 0, FORMID NVARCHAR(50), DEVICEID NVARCHAR(50),
  FlagReview NVARCHAR(50) DEFAULT 0, FlagDelete INT DEFAULT 0, FlagActive INT DEFAULT 1,
  FlagProcess INT DEFAULT 1, ReportDate DATETIME, Created DATETIME, LastUpdated DATETIME,
  GPSINFO NVARCHAR(255), GSLength FLOAT, GSArea FLOAT, GEOMETRY TEXT,
  minx FLOAT, miny FLOAT, maxx FLOAT, maxy FLOAT,
  Insp_Freq NVARCHAR(250), Next_Insp DATETIME);

CREATE TABLE IF NOT EXISTS GsOutfall (
  GsID INTEGER PRIMARY KEY AUTOINCREMENT,
  MUID_G NVARCHAR(50), LINKID NVARCHAR(50), PROJECTID NVARCHAR(50), WebID NVARCHAR(50),
  XLong FLOAT DEFAULT 0, YLat FLOAT DEFAULT 0, FORMID NVARCHAR(50), DEVICEID NVARCHAR(50),
  FlagReview NVARCHAR(50) DEFAULT 0, FlagDelete INT DEFAULT 0, FlagActive INT DEFAULT 1,
  FlagProcess INT DEFAULT 1, ReportDate DATETIME, Created DATETIME, LastUpdated DATETIME,
  GPSINFO NVARCHAR(255), GSLength FLOAT, GSArea FLOAT, GEOMETRY TEXT,
  minx FLOAT, miny FLOAT, maxx FLOAT, maxy FLOAT,
  Insp_Freq NVARCHAR(250), Next_Insp DATETIME);

-- DSN gsgofpcloud: road segments (frmRoadsTool) and address points (frmAddTool); both are also
-- read on GsGoCMCloud by frm911Import. GEOMETRY holds the point list as XML text.
CREATE TABLE IF NOT EXISTS roadslayer (
  gsid INTEGER PRIMARY KEY AUTOINCREMENT,
  objectid INT, muid_g NVARCHAR(50), fullname NVARCHAR(250), strdir NVARCHAR(250),
  strname NVARCHAR(250), strtype NVARCHAR(250), suffix NVARCHAR(250),
  lfrom INT, lto INT, rfrom INT, rto INT, esn_l NVARCHAR(250), esn_r NVARCHAR(250),
  comm_l NVARCHAR(250), comm_r NVARCHAR(250), zip_l NVARCHAR(250), zip_r NVARCHAR(250),
  geometry TEXT, gslength FLOAT, lastupdated DATETIME, lasteditor NVARCHAR(250),
  flag_1 NVARCHAR(250), flag_2 NVARCHAR(250));

CREATE TABLE IF NOT EXISTS xgstructures (
  gsid INTEGER PRIMARY KEY AUTOINCREMENT,
  muid_g NVARCHAR(50), stnum INT, street NVARCHAR(250), unit NVARCHAR(250),
  addtype NVARCHAR(250), addcompliant NVARCHAR(250), addvisible NVARCHAR(250),
  fulladdress NVARCHAR(250), fulladdressr NVARCHAR(250), flagdelete INT DEFAULT 0,
  placename NVARCHAR(250), strdir NVARCHAR(250), strname NVARCHAR(250), strtype NVARCHAR(250),
  suffix NVARCHAR(250), esn NVARCHAR(250), community NVARCHAR(250), xlong FLOAT, ylat FLOAT,
  lastupdated DATETIME, lasteditor NVARCHAR(250), flag_1 NVARCHAR(250), flag_2 NVARCHAR(250));

-- DSN GsGoIPS (frmIPSTools): parcel centroids built from a parcel layer, and the characteristic
-- types turned into GsGoFieldOptions.
CREATE TABLE IF NOT EXISTS GoParcelXY (
  GsID INTEGER PRIMARY KEY AUTOINCREMENT,
  map_number NVARCHAR(250), parcelmuidg NVARCHAR(50), xlong FLOAT, ylat FLOAT, geometry TEXT,
  minx FLOAT, miny FLOAT, maxx FLOAT, maxy FLOAT);

CREATE TABLE IF NOT EXISTS tblCharTypes (
  GsID INTEGER PRIMARY KEY AUTOINCREMENT,
  [key] NVARCHAR(250), name NVARCHAR(250));

-- DSN GsGo: the account directory the account web service queries (frmAccountLookup,
-- GetPrivateProjectList).
CREATE TABLE IF NOT EXISTS goaccount (
  GsID INTEGER PRIMARY KEY AUTOINCREMENT,
  goaccount NVARCHAR(250), webid NVARCHAR(250), password NVARCHAR(250), description NVARCHAR(250),
  keyword NVARCHAR(250), email NVARCHAR(250), contact NVARCHAR(250), phone NVARCHAR(250),
  organization NVARCHAR(250), country NVARCHAR(250), state NVARCHAR(250), county NVARCHAR(250),
  goplan NVARCHAR(250), deviceids TEXT, devicecnt INT, expires DATETIME, allowlookup INT DEFAULT 0,
  lastupdated DATETIME);
