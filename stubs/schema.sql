-- Stand-in databases: the tables and columns Form1 uses, as plain SQLite. makedb.sh makes
-- each database named by a "-- folder/file" line (no spaces) from the lines under it.
-- X2/XData.ext
CREATE TABLE XPartner (edinumber TEXT, localname TEXT, network TEXT, snrf TEXT, ediname TEXT, email TEXT, mobilephone TEXT, usecert TEXT, cername TEXT);
CREATE TABLE XRelationship (edinumber TEXT, aprf TEXT, doc_name TEXT, direction TEXT, status TEXT);
-- eXtreme/XData.ext
CREATE TABLE XPartner (edinumber TEXT, localname TEXT, network TEXT, snrf TEXT, ediname TEXT, email TEXT, mobilephone TEXT);
CREATE TABLE XRelationship (edinumber TEXT, aprf TEXT, doc_name TEXT, direction TEXT, status TEXT);
-- PIB/dbPIB.mdb
CREATE TABLE TBLPARTNER (KdKpbc TEXT, NamaLokal TEXT, NomorEdi TEXT, Keterangan TEXT);
CREATE TABLE TBLKPBC (KDKPBC TEXT, URKDKPBC TEXT, ESELON2 TEXT, KOTA TEXT);
-- PEB/dbPEB.mdb
CREATE TABLE TBLPARTNER (KdKpbc TEXT, NamaLokal TEXT, NomorEdi TEXT, Keterangan TEXT);
CREATE TABLE TBLKPBC (KDKPBC TEXT, URKDKPBC TEXT, ESELON2 TEXT, KOTA TEXT);
-- Manifes/shl.mdb
CREATE TABLE TBLPARTNER (KdKpbc TEXT, nmLokal TEXT, edinumber TEXT, Keterangan TEXT);
CREATE TABLE TBLKPBC (KDKPBC TEXT, URKDKPBC TEXT, KOTA TEXT);
-- BC23/dbTPB.mdb
CREATE TABLE TBLPARTNER (KdKpbc TEXT, NamaLokal TEXT, NomorEdi TEXT, Keterangan TEXT);
CREATE TABLE TBLKPBC (KDKPBC TEXT, URKDKPBC TEXT, KOTA TEXT);
