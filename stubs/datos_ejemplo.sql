-- Sample data for trying GestorDoc on this machine, loaded by stubs/start.sh after src/esquema.sql.
-- The repository and the SMTP host are the stand-ins that stubs/start.sh starts.

INSERT INTO Catalogo (idArchivo, NombreParroquiaEntidad, Encargado, repositorio, smtp_host, smtp_user, smtp_passw, correo_de, correo_a) VALUES
  (1, 'Parroquia de Santa María de Ejemplo', 'Juan Pérez García', 'http://127.0.0.1:8087', '127.0.0.1', '', '',
   'gestordoc@archivo.example', 'administrador@archivo.example');

INSERT INTO FondosDocumentales (id, tipo, subtipo, Descrip, historia) VALUES
  (1, 'Sacramental', 'Bautismo', 'Bautismos', 100),
  (2, 'Sacramental', 'Defunción', 'Defunciones', 50);

-- Bautismos Nº 1 is older than its fondo's historia; Nº 7 and Defunciones Nº 4 are restricted.
INSERT INTO Documentos (idArchivo, idDoc, TipoDoc, NDoc, FechaPrimeraInscripcion, FechaUltimaInscripcion) VALUES
  (1, 1, 1, 1, '1850-03-02', '1871-11-30'),
  (1, 2, 1, 7, '1921-01-10', '1962-06-15'),
  (1, 3, 2, 4, '1995-01-05', '2008-09-30');

INSERT INTO Escaneos (Id, idArchivo, idDoc, fichTiff) VALUES
  (1, 1, 1, 'BAU0001_00000'), (2, 1, 1, 'BAU0001_00001'), (3, 1, 1, 'BAU0001_00002'),
  (4, 1, 1, 'BAU0001_00003'), (5, 1, 1, 'BAU0001_00004'),
  (6, 1, 2, 'BAU0007_00000'), (7, 1, 2, 'BAU0007_00001'), (8, 1, 2, 'BAU0007_00002'),
  (9, 1, 2, 'BAU0007_00003'), (10, 1, 2, 'BAU0007_00004'), (11, 1, 2, 'BAU0007_00005'),
  (12, 1, 2, 'BAU0007_00006'),
  (13, 1, 3, 'DEF0004_00000'), (14, 1, 3, 'DEF0004_00001'), (15, 1, 3, 'DEF0004_00002'),
  (16, 1, 3, 'DEF0004_00003'), (17, 1, 3, 'DEF0004_00004');

-- In Bautismos Nº 7 the sheets of pages 1 and 2 are older than 100 years and page 4's is not, so
-- a reader sees pages 0 to 2. Defunciones Nº 4 has no sheet older than 50 years.
INSERT INTO Hojas (idArchivo, idDoc, Id_fichTiff, FolioReal, FolioVuelto, Fecha) VALUES
  (1, 1, 2, 1, 1, '1850-03-02'), (1, 1, 4, 2, 2, '1860-05-01'),
  (1, 2, 7, 1, 1, '1921-01-10'), (1, 2, 8, 2, 2, '1924-05-01'), (1, 2, 10, 3, 3, '1940-03-01'),
  (1, 3, 14, 1, 1, '1995-01-05'), (1, 3, 16, 2, 2, '2000-06-01');

-- The alphabetical index at the end of each restricted book: pages 5 and 6, and page 4.
INSERT INTO idx_Alfabetico (idArchivo, idDoc, id_fichTiff_inicio, id_fichTiff_fin) VALUES
  (1, 2, 11, 12),
  (1, 3, 17, 17);

INSERT INTO usuarios (id, Nombre, Apellido1, Apellido2, usuario, contraseña, email, privilegio, impresion, MarcaAgua, Descarga, final_descarga, fin_validez, id_Archivo) VALUES
  (1, 'Juan', 'Pérez', 'García', 'archivero', 'archivo2026', 'archivero@archivo.example', TRUE, TRUE, FALSE, TRUE, '2099-12-31', NULL, 1),
  (2, 'María', 'López', 'Ruiz', 'lector', 'lector2026', 'lector@correo.example', FALSE, FALSE, TRUE, FALSE, NULL, '2099-12-31', 1),
  (3, 'Pedro', 'Gómez', 'Sanz', 'caducado', 'caducado2026', 'caducado@correo.example', FALSE, FALSE, TRUE, FALSE, NULL, '2020-01-01', 1);
