-- Stand-in for SQL Server: PostgreSQL serves the program's database here, and this file gives it
-- the parts of SQL Server's dialect that the program's SQL uses and PostgreSQL lacks.

-- isnull(x, y): y where x is null.
create or replace function isnull(numeric, numeric) returns numeric
    language sql immutable as 'select coalesce($1, $2)';

-- + between texts joins them.
create or replace function sqlserver_concat(text, text) returns text
    language sql immutable as 'select $1 || $2';
drop operator if exists + (text, text);
create operator + (leftarg = text, rightarg = text, function = sqlserver_concat);

-- LIKE between texts compares without regard to case, as SQL Server's default collation does.
create or replace function sqlserver_like(varchar, varchar) returns boolean
    language sql immutable as 'select $1 ilike $2';
drop operator if exists ~~ (varchar, varchar);
create operator ~~ (leftarg = varchar, rightarg = varchar, function = sqlserver_like);
