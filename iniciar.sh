#!/bin/bash
# Arranca PostgreSQL y el sustituto de SQL Server (stubs/SqlServer), que crea las bases que falten
# para los años dados (además de los de SqlServer.ini). Con --programa arranca después el sistema.
cd "$(dirname "$0")"
pg_ctlcluster 15 main start 2>/dev/null
su postgres -c "psql -qc \"ALTER USER postgres PASSWORD 'postgres'\"" >/dev/null
dotnet build -v q stubs/SqlServer >/dev/null && dotnet build -v q src >/dev/null || exit 1
ANOS=$(printf '%s\n' "$@" | grep -v -- --programa)
if ! (echo > /dev/tcp/127.0.0.1/14330) 2>/dev/null; then
  nohup dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll $ANOS > /tmp/sqlserver.log 2>&1 &
  until (echo > /dev/tcp/127.0.0.1/14330) 2>/dev/null; do sleep 1; done
fi
if [[ " $* " == *" --programa "* ]]; then
  MONO_IOMAP=all programfiles="$PWD/stubs" mono src/bin/Debug/net48/QuaneNix.exe
fi
