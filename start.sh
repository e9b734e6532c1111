#!/bin/bash
# Builds the page, creates its database from the shipped schema when the file is missing, and
# serves it on 127.0.0.1 until stopped (Ctrl+C).
# Usage: ./start.sh [port]
set -e
cd "$(dirname "$0")"
port=${1:-8080}
dotnet build src/App.vbproj
[ -f src/App_Data/Hosts.db ] || sqlite3 src/App_Data/Hosts.db < src/App_Data/Hosts.sql
echo "http://127.0.0.1:$port/hosts/addhoststofolder.aspx?FolderID=1"
exec host/serve.sh "$port" src
