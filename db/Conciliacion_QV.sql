-- The Conciliacion_QV database (SQLite's dialect): airline codes.
CREATE TABLE CodAerolineas (Codigo NVARCHAR(3), Descripcion NVARCHAR(100));
