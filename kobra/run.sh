#!/usr/bin/env bash
# Starts kobra: the SQL Server stand-in on 127.0.0.1:14330 with a fresh database "kobra" (the ERP's
# tables, kobra's schema and the sample data), then the program under Mono. The stand-in stops
# when this script ends.
set -eu
cd "$(dirname "$0")/.."
dotnet build Projects.slnx -nologo -v q
data=$(mktemp -d)
mkdir -p /tmp/kobra-dateien /tmp/kobra-mail
dotnet stubs/sqlserver/bin/Debug/net10.0/sqlserver.dll --port 14330 --data "$data" --parent $$ \
  --load kobra stubs/sqlserver/erp.sql --load kobra kobra/sql/schema.sql --load kobra kobra/sql/beispieldaten.sql &
until (echo > /dev/tcp/127.0.0.1/14330) 2>/dev/null; do sleep 0.2; done
MONO_IOMAP=all mono kobra/src/bin/Debug/net48/kobra.exe
