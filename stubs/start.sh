#!/usr/bin/env bash
# Starts, each only where it is not running yet, the stand-ins that GestorDoc needs on this machine:
# - MariaDB on 127.0.0.1:3306 with src/esquema.sql, the sample data of stubs/datos_ejemplo.sql and
#   the account that Module1.CadenaConexion names;
# - nginx (stubs/nginx.conf) on 127.0.0.1:8087: the image repository, with a sample page for each
#   scan, and the IP service;
# - an SMTP server (aiosmtpd) on 127.0.0.1:25 that writes each mail it receives to stubs/run/correo.txt;
# - CUPS with a PDF printer, Archivo, the default: without a printer Mono's print preview draws nothing;
# - Xvfb on display :99.
# Installs Mono and these servers from Debian's packages when they are missing. Runs as root.
set -eu
cd "$(dirname "$0")"
run=$PWD/run
mkdir -p "$run/tmp"

missing=""
for p in mono-complete mariadb-server nginx-light python3-aiosmtpd cups-daemon cups-client printer-driver-cups-pdf xvfb imagemagick; do
    dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"
done
if [ -n "$missing" ]; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q $missing
fi

escucha() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
espera() { for _ in $(seq 60); do escucha "$1" && return; sleep 0.5; done; echo "nothing listens on port $1" >&2; exit 1; }
sql() { mariadb --no-defaults -S "$run/mysql.sock" -u root "$@"; }

if ! sql -e 'SELECT 1' >/dev/null 2>&1; then
    rm -rf "$run/db"
    mariadb-install-db --no-defaults --user=root --datadir="$run/db" --lower-case-table-names=1 >"$run/db.log" 2>&1
    setsid mariadbd --no-defaults --user=root --datadir="$run/db" --lower-case-table-names=1 --skip-name-resolve \
        --bind-address=127.0.0.1 --port=3306 --socket="$run/mysql.sock" \
        --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci >>"$run/db.log" 2>&1 &
    espera 3306
    sql -e "CREATE DATABASE archivoparroquia CHARACTER SET utf8mb4;
        CREATE USER 'usuario_app'@'%' IDENTIFIED BY 'YOUR_DB_PASSWORD';
        GRANT ALL ON archivoparroquia.* TO 'usuario_app'@'%';"
    sql archivoparroquia <../src/esquema.sql
    sql archivoparroquia <datos_ejemplo.sql
fi

# A sample page per scan, in the repository's layout <carpeta><NDoc>/{web,jpg}/<fichTiff>.jpg; the
# /web/ copies, for users with the watermark, carry it.
if [ ! -f "$run/repositorio/DatosProtegidos.jpg" ]; then
    mkdir -p "$run/repositorio"
    pagina() { /usr/bin/convert -size 600x800 xc:'#f3e7c9' -gravity center -pointsize 44 -annotate 0 "$1" "${@:3}" -quality 85 "$2"; }
    sql -N archivoparroquia -e "SELECT f.Descrip, d.NDoc, e.fichTiff, RIGHT(e.fichTiff, 5) + 0
        FROM Escaneos e JOIN Documentos d ON d.idArchivo = e.idArchivo AND d.idDoc = e.idDoc
        JOIN FondosDocumentales f ON f.id = d.TipoDoc" |
    while IFS=$'\t' read -r fondo n fich num; do
        dir="$run/repositorio/$fondo$n"
        mkdir -p "$dir/web" "$dir/jpg"
        texto="$fondo Nº $n\nPágina $num"
        [ "$num" = 0 ] && texto="$fondo Nº $n\nPortada"
        pagina "$texto" "$dir/jpg/$fich.jpg"
        pagina "$texto" "$dir/web/$fich.jpg" -fill '#0003' -pointsize 60 -annotate 45 'MARCA DE AGUA'
    done
    pagina 'Datos protegidos' "$run/repositorio/DatosProtegidos.jpg"
fi

if ! escucha 8087; then
    nginx -e "$run/nginx-error.log" -p "$run/" -c "$PWD/nginx.conf"
    espera 8087
fi

if ! escucha 25; then
    setsid /usr/bin/python3 -u -m aiosmtpd -n -l 127.0.0.1:25 >>"$run/correo.txt" 2>>"$run/smtp.log" &
    espera 25
fi

if ! pgrep -x cupsd >/dev/null; then
    cupsd
    sleep 1
fi
if ! lpstat -p Archivo >/dev/null 2>&1; then
    lpadmin -p Archivo -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
    lpadmin -d Archivo
fi

if ! pgrep -f 'Xvfb :99' >/dev/null; then
    setsid Xvfb :99 -screen 0 1280x1024x24 >"$run/xvfb.log" 2>&1 &
    for _ in $(seq 20); do [ -e /tmp/.X11-unix/X99 ] && break; sleep 0.5; done
fi
