#!/bin/bash
# Usage: load.sh NAME [--if-new] -- (re)creates database NAME and loads db/*.sql in name order.
set -e
NAME="$1"
[ -n "$NAME" ] || { echo "usage: $0 NAME [--if-new]" >&2; exit 2; }
DIR="$(cd "$(dirname "$0")" && pwd)"
DB=(mariadb --no-defaults --protocol=tcp -h"${TELBEBEX_DB_HOST:-127.0.0.1}" -P"${TELBEBEX_DB_PORT:-3306}"
    -u"${TELBEBEX_DB_USER:-telbebex}" -p"${TELBEBEX_DB_PASSWORD:-telbebex}" --default-character-set=utf8mb4)
if [ "$2" = "--if-new" ] && [ -n "$("${DB[@]}" -N -e "SHOW DATABASES LIKE '$NAME'")" ]; then
    exit 0
fi
"${DB[@]}" -e "DROP DATABASE IF EXISTS \`$NAME\`; CREATE DATABASE \`$NAME\` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;"
for f in "$DIR"/*.sql; do
    [ -e "$f" ] || continue
    "${DB[@]}" "$NAME" < "$f" || { echo "load.sh: $f failed" >&2; exit 1; }
done
