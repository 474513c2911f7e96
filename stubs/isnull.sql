-- Stand-in for SQL Server's two-argument isnull, which the register's SQL calls; PostgreSQL has coalesce.
create function isnull(anycompatible, anycompatible) returns anycompatible
    language sql immutable as 'select coalesce($1, $2)';
