#!/usr/bin/env bash
# Starts the program as README says: builds it and the SQL Server stand-in, makes the database
# file from the script the first time, starts the stand-in, then the program from its folder.
set -e
cd "$(dirname "$0")"
dotnet build src/Maps.vbproj -o out/Maps
dotnet build stubs/SqlServer/SqlServer.vbproj -o out/SqlServer
cd out/Maps
if [ ! -f Data/EHS_MAP_Data.MDF ]; then
  mkdir -p Data
  mono ../SqlServer/SqlServer.exe -file Data/EHS_MAP_Data.MDF -i EHS_MAP.sql
fi
mono ../SqlServer/SqlServer.exe -port 1433 -data ../SqlServer/data -user sa:Sa_Maps1389 &
server=$!
trap 'kill $server' EXIT
sleep 2
MONO_IOMAP=all mono Maps.exe
