-- Esquema de la base de datos del archivo (MySQL / MariaDB): las tablas y columnas que lee y
-- escribe GestorDoc.

CREATE TABLE Catalogo (
  idArchivo INT NOT NULL PRIMARY KEY,
  NombreParroquiaEntidad VARCHAR(200) NOT NULL,
  Encargado VARCHAR(200) NOT NULL,
  repositorio VARCHAR(255) NOT NULL,
  smtp_host VARCHAR(255) NOT NULL,
  smtp_user VARCHAR(255) NOT NULL DEFAULT '',
  smtp_passw VARCHAR(255) NOT NULL DEFAULT '',
  correo_de VARCHAR(255) NOT NULL,
  correo_a VARCHAR(255) NOT NULL
);

-- historia: años que un libro de este fondo permanece restringido.
CREATE TABLE FondosDocumentales (
  id INT NOT NULL PRIMARY KEY,
  tipo VARCHAR(100),
  subtipo VARCHAR(100),
  Descrip VARCHAR(100) NOT NULL,
  historia INT NOT NULL
);

CREATE TABLE Documentos (
  idArchivo INT NOT NULL,
  idDoc INT NOT NULL,
  TipoDoc INT NOT NULL,
  NDoc INT NOT NULL,
  FechaPrimeraInscripcion DATE NOT NULL,
  FechaUltimaInscripcion DATE NOT NULL,
  PRIMARY KEY (idArchivo, idDoc)
);

-- fichTiff termina en el número de página con cinco cifras; la portada, en 00000.
CREATE TABLE Escaneos (
  Id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  idArchivo INT NOT NULL,
  idDoc INT NOT NULL,
  fichTiff VARCHAR(100) NOT NULL
);

CREATE TABLE Hojas (
  Id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  idArchivo INT NOT NULL,
  idDoc INT NOT NULL,
  Id_fichTiff INT NOT NULL,
  FolioReal INT NOT NULL,
  FolioVuelto INT NOT NULL,
  Fecha DATE NOT NULL
);

CREATE TABLE idx_Alfabetico (
  Id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  idArchivo INT NOT NULL,
  idDoc INT NOT NULL,
  id_fichTiff_inicio INT NOT NULL,
  id_fichTiff_fin INT NOT NULL
);

CREATE TABLE Estadisticas (
  Id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  idArchivo INT NOT NULL,
  idDoc INT NOT NULL,
  id_fichTiff INT NOT NULL,
  id_usuario INT NOT NULL,
  time_stamp TIME NOT NULL,
  Ip VARCHAR(45) NOT NULL
);

CREATE TABLE usuarios (
  id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL,
  Apellido1 VARCHAR(100) NOT NULL,
  Apellido2 VARCHAR(100) NOT NULL,
  usuario VARCHAR(50) NOT NULL UNIQUE,
  contraseña VARCHAR(100) NOT NULL,
  email VARCHAR(255) NOT NULL UNIQUE,
  privilegio BOOLEAN NOT NULL DEFAULT FALSE,
  impresion BOOLEAN NOT NULL DEFAULT FALSE,
  MarcaAgua BOOLEAN NOT NULL DEFAULT TRUE,
  Descarga BOOLEAN NOT NULL DEFAULT FALSE,
  final_descarga DATE NULL,
  fin_validez DATE NULL,
  id_Archivo INT NOT NULL
);

-- Una sola fila: la fecha y hora del servidor, que Usuarios actualiza al acceder.
CREATE TABLE fechaactual (
  fecha DATE NOT NULL,
  hora TIME NOT NULL
);
INSERT INTO fechaactual (fecha, hora) VALUES (CURDATE(), CURTIME());
