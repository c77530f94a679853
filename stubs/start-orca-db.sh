#!/bin/bash
# 代替: ORCA のデータベースサーバーの代わり。この機械の PostgreSQL 15 を 127.0.0.1 のポート 5432 で起動し、
# ユーザー orca（パスワード orca）が持つデータベース orca に orca_schema.sql の表を作る。二度実行してもよい。
set -e
cd "$(dirname "$0")"
if ! pg_isready -q -h 127.0.0.1 -p 5432; then
    # 止められたサーバーの古いロックファイルは、そのPIDが別のプロセスに使われていると起動を妨げるので消す。
    pgrep -x postgres >/dev/null || rm -f /var/lib/postgresql/15/main/postmaster.pid /var/run/postgresql/.s.PGSQL.5432.lock
    pg_ctlcluster 15 main start
fi
sql() { su postgres -c "psql -qtAc \"$1\""; }
[ "$(sql "SELECT 1 FROM pg_roles WHERE rolname='orca'")" = 1 ] || sql "CREATE ROLE orca LOGIN PASSWORD 'orca'"
[ "$(sql "SELECT 1 FROM pg_database WHERE datname='orca'")" = 1 ] || sql "CREATE DATABASE orca OWNER orca"
PGPASSWORD=orca PGOPTIONS="-c client_min_messages=warning" psql -q -h 127.0.0.1 -p 5432 -U orca -d orca -f orca_schema.sql
