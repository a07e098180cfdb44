#!/usr/bin/env bash
# Installs what the site and its tests need from Debian's packages (the .NET SDK, Node.js and npm are
# on the machine), and the report editor, CKEditor 4.22.1, from npm into node_modules/.
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
pkgs="mono-runtime mono-fastcgi-server4 libmono-system-web4.0-cil libmono-system-web-extensions4.0-cil
      libmono-system-data4.0-cil libmono-system-data-datasetextensions4.0-cil libmono-system-web-services4.0-cil libmono-system-drawing4.0-cil nginx mariadb-server vsftpd
      libjs-jquery libjs-jquery-ui chromium chromium-driver"
missing=$(for p in $pkgs; do dpkg -s "$p" >/dev/null 2>&1 || echo "$p"; done)
if [ -n "$missing" ]; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q $missing
fi
[ -f "$top/node_modules/ckeditor4/ckeditor.js" ] || npm install --no-save --no-package-lock --prefix "$top" ckeditor4@4.22.1
