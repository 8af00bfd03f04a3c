-- The archive database: one plain schema for the providers' queries (SQL Server, Access, and
-- SQLite in the tests). Dates are yyyyMMdd text, flags 0 or 1.
CREATE TABLE folders (id INTEGER PRIMARY KEY, parent_id INTEGER NOT NULL, name VARCHAR(255), isodate VARCHAR(8), notes VARCHAR(255), is_readonly INTEGER DEFAULT 0);
CREATE TABLE documents (id INTEGER PRIMARY KEY, folder_id INTEGER NOT NULL, name VARCHAR(255), isodate VARCHAR(8), pagecount INTEGER DEFAULT 0, graphical INTEGER DEFAULT 0, fileext VARCHAR(16), is_readonly INTEGER DEFAULT 0);
CREATE TABLE pages (id INTEGER PRIMARY KEY, document_id INTEGER NOT NULL, page_nr INTEGER NOT NULL, content VARCHAR(8000), title VARCHAR(255), width INTEGER DEFAULT 0, height INTEGER DEFAULT 0, disksize INTEGER DEFAULT 0);
CREATE TABLE barcodes (page_id INTEGER NOT NULL, code VARCHAR(255));
CREATE TABLE thumbs (page_id INTEGER NOT NULL, thumbsize INTEGER NOT NULL, data VARBINARY(8000));
CREATE TABLE virtualpaths (id INTEGER PRIMARY KEY, document_id INTEGER NOT NULL, path VARCHAR(255));
CREATE TABLE usergroups (id INTEGER PRIMARY KEY, name VARCHAR(255));
-- group_ids: comma-separated usergroups ids, 0 = the Public group, whose members are administrators. lock_*: the host holding the
-- user's application licence, flags: lock checks skipped for the user ("IP", "MAC").
CREATE TABLE users (id INTEGER PRIMARY KEY, name VARCHAR(255), fullname VARCHAR(255), email VARCHAR(255), group_ids VARCHAR(255), lock_user VARCHAR(255), lock_host VARCHAR(255), lock_ip VARCHAR(64), lock_details VARCHAR(255), web_session VARCHAR(64), flags VARCHAR(64));
CREATE TABLE accessrights (item_id INTEGER NOT NULL, user_id INTEGER NOT NULL, rights INTEGER DEFAULT 0);
CREATE TABLE licenses (name VARCHAR(64) PRIMARY KEY, total INTEGER DEFAULT 0);
