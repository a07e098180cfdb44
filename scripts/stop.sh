#!/usr/bin/env bash
# Stops what scripts/start.sh started.
run=${RUN_DIR:-/var/tmp/radiology}
for p in nginx fastcgi vsftpd; do [ -f "$run/$p.pid" ] && kill "$(cat "$run/$p.pid")" 2>/dev/null; done
mariadb-admin --socket="$run/mysqld.sock" shutdown 2>/dev/null
true
