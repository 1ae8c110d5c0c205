#!/bin/sh
# Starts the SQL Server stand-in on tipdb.sqlite (made from src/TipDB.sql when it is new), then
# TipNote; the stand-in stops with the program. Build first (test.sh or dotnet build TipNote.slnx).
cd "$(dirname "$0")"
mono stubs/bin/Debug/net48/SqlServerStandIn.exe 14330 tipdb.sqlite tipuser tippass src/TipDB.sql &
sleep 2
MONO_IOMAP=all mono src/bin/Debug/net48/TipNote.exe
kill $!
