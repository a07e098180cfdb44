#!/usr/bin/env bash
# Starts the site on http://127.0.0.1:8080/ with all it needs, each bound to 127.0.0.1:
# MariaDB (3406), the FTP server for images (2121, user radftp), Mono's FastCGI server (9000) and nginx (8080).
# Build first (dotnet build src/App.vbproj). Stop with scripts/stop.sh.
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
run=${RUN_DIR:-/var/tmp/radiology}
mkdir -p "$top/web/Documents/Temp" "$top/web/Errorlog"
# Stops the server that these scripts started under the given name, by its pid file.
stop_server() { [ -f "$run/$1.pid" ] && kill "$(cat "$run/$1.pid")" 2>/dev/null && sleep 1; true; }
# The patients' folders belong to the patient-file part of the larger system: made here for the sample patients.
mkdir -p "$run/ftp/PatientDocs/PT0001" "$run/ftp/PatientDocs/PT0002"
bash "$top/scripts/db.sh"

# FTP: a local user whose home is the image folder, which nginx serves under /ftp/.
id radftp >/dev/null 2>&1 || useradd -M -d "$run/ftp" -s /bin/false radftp
echo radftp:radftp | chpasswd
grep -qx /bin/false /etc/shells || echo /bin/false >> /etc/shells
chown -R radftp "$run/ftp"; chmod 755 "$run" "$run/ftp"
sed "s#@FTP@#$run/ftp#" "$top/scripts/vsftpd.conf" > "$run/vsftpd.conf"
stop_server vsftpd
vsftpd "$run/vsftpd.conf" >/dev/null 2>&1 &
echo $! > "$run/vsftpd.pid"

# Mono FastCGI server behind nginx.
stop_server fastcgi
MONO_IOMAP=all nohup fastcgi-mono-server4 /applications=/:"$top/web" /socket=tcp:127.0.0.1:9000 \
  > "$run/fastcgi.log" 2>&1 &
echo $! > "$run/fastcgi.pid"
sed "s#@WEB@#$top/web#; s#@FTP@#$run/ftp#; s#@RUN@#$run#" "$top/scripts/nginx.conf" > "$run/nginx.conf"
stop_server nginx
nginx -c "$run/nginx.conf" </dev/null >/dev/null 2>&1
for i in $(seq 90); do
  curl -s -o /dev/null "http://127.0.0.1:8080/Login.aspx?Logout=1" && break; sleep 1
done
echo "Site: http://127.0.0.1:8080/"
