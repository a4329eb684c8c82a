#!/usr/bin/env bash
# Starts the SQL Server stand-in (SqlServerStandIn) on 127.0.0.1:1433 unless something listens there.
# $1: the folder of its SQLite databases; testdb is built there from ../testdb.sql on first use.
set -eu
here=$(cd "$(dirname "$0")" && pwd)
listening() { (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; }
listening && exit 0
mkdir -p "$1"
nohup mono "$here/SqlServerStandIn/bin/Debug/net48/SqlServerStandIn.exe" "$here/.." "$1" >"$1/standin.log" 2>&1 &
for _ in $(seq 100); do
  listening && exit 0
  sleep 0.1
done
echo "the SQL Server stand-in did not start: see $1/standin.log" >&2
exit 1
