#!/bin/sh
# Stand-in for the company's SQL Server: a private MariaDB on 127.0.0.1, in its own data folder,
# socket and port, holding the company database (src/schema.sql) and a little master data.
# It is created once; later runs find it and leave its data as it is.
# GALNODEX_DB_DIR (default /tmp/galnodex-db) and GALNODEX_DB_PORT (default 3307) move it.
set -e
dir=${GALNODEX_DB_DIR:-/tmp/galnodex-db}
port=${GALNODEX_DB_PORT:-3307}
here=$(cd "$(dirname "$0")" && pwd)
sql="mariadb -S $dir/sock -u root"

if ! $sql -e 'select 1' >/dev/null 2>&1; then
  if [ ! -d "$dir/mysql" ]; then
    mkdir -p "$dir"
    mariadb-install-db --user=mysql --datadir="$dir" >"$dir.install.log" 2>&1
  fi
  mariadbd --user=mysql --datadir="$dir" --socket="$dir/sock" --port="$port" \
    --bind-address=127.0.0.1 >"$dir.log" 2>&1 &
  for i in $(seq 60); do $sql -e 'select 1' >/dev/null 2>&1 && break; sleep 1; done
fi

if ! $sql -e 'use galnodex' >/dev/null 2>&1; then
  $sql <<SQL
create database galnodex;
create user if not exists 'galnodex'@'127.0.0.1' identified by 'galnodex';
grant all on galnodex.* to 'galnodex'@'127.0.0.1';
use galnodex;
source $here/../src/schema.sql
insert into adbranches values (1,'Main Store'),(2,'City Branch');
insert into adsetup values (1,1),(2,1);
insert into adyears values ('2026','2026-04-01');
insert into icstocktypes values (1,'Saleable'),(2,'Damaged');
insert into icloca values (1,1,'Main Godown',0),(1,2,'Shop Floor',0),(2,11,'City Godown',0),(2,12,'City Counter',0);
insert into icitems values (101,'Paracetamol 500mg','TAB','Y',0),(102,'Cough Syrup 100ml','BTL','Y',0),
  (103,'O''Brien Gauze Roll','ROL','N',0);
SQL
fi
echo "MariaDB stand-in on 127.0.0.1:$port, database galnodex"
