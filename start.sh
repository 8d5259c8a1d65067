#!/usr/bin/env bash
# Starts the SQL Server stand-in on 127.0.0.1:1433 (as src/Banco.txt names it), creating a fresh
# database from src/Banco/DB_Eventos.sql in ./data the first time, then the program on this display.
set -e
cd "$(dirname "$0")"
dotnet build stubs/SqlServer -v q -nologo
dotnet build src -v q -nologo
dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll 1433 "$PWD/data" "$PWD/src/Banco/DB_Eventos.sql" &
servidor=$!
trap 'kill $servidor' EXIT
until (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; do sleep 1; done
cd src/bin/Debug/net48
LANG=pt_BR.UTF-8 MONO_IOMAP=all mono PrivoVia.exe
