-- The TurboSabre database (SQLite's dialect): corporate clients and advisors.
CREATE TABLE NIVEL_PRIMARIO (EMPRESA NVARCHAR(100), STATUS NVARCHAR(1));
CREATE TABLE Asesores (Asesor NVARCHAR(100), Ubic_Asesor NVARCHAR(100), MesaDeAyuda NVARCHAR(1));
