-- Transaction.db: the empty template (General.DATABASE_TRANSACTION) that the code copies to
-- bin/<user id>/Transaction.db (018 LocalDbUtility.OpenUserSpecificDatabase, 005
-- ClientMastersController.vb; the user list of 025 User.vb, used after login for administrators
-- and users with sub-users). The code creates its tables (Users, ...) in the user's copy itself.
-- VACUUM only makes sqlite3 write the empty database file.
VACUUM;
