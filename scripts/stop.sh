#!/usr/bin/env bash
# Stops what scripts/start.sh started.
run=${RUN_DIR:-/var/tmp/radiology}
[ -f "$run/nginx.pid" ] && kill "$(cat "$run/nginx.pid")" 2>/dev/null
pkill -f fastcgi-mono-server4.exe; pkill -f "vsftpd $run/vsftpd.conf"
mariadb-admin --socket="$run/mysqld.sock" shutdown 2>/dev/null
true
