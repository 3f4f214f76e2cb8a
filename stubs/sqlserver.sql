-- Stand-in for SQL Server: what the program's given SQL takes from SQL Server's dialect, added to
-- PostgreSQL so that the same statements run on it unchanged. Loaded by servicios.sh into each
-- database before the schema.

-- SQL Server's datetime type.
CREATE DOMAIN datetime AS timestamp;

-- IIF(condition, then, else).
CREATE FUNCTION iif(boolean, anycompatible, anycompatible) RETURNS anycompatible
LANGUAGE sql IMMUTABLE AS $$ SELECT CASE WHEN $1 THEN $2 ELSE $3 END $$;

-- FORMAT(datetime, '.NET pattern'): dd, MM and yyyy (or yyy) as to_char's DD, MM and YYYY.
CREATE FUNCTION format(timestamp, text) RETURNS text
LANGUAGE sql IMMUTABLE AS $$ SELECT to_char($1, replace(regexp_replace($2, 'y{3,4}', 'YYYY'), 'dd', 'DD')) $$;
