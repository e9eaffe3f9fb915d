#!/usr/bin/env bash
# Starts 004_OBVATOR (build it first: dotnet build 004_OBVATOR/src/OBVATOR.vbproj).
# - The SQL Server stand-in (stubs/SqlServer) is started on 127.0.0.1:1433 when nothing listens there, with its data in
#   $OBVATOR_DATA (default ~/.local/share/obvator/sqldata), and stopped again when the program ends.
# - When the server has no database of the name regedit.xml gives (heng9), it is made the way frmCreatDB makes it:
#   CREATE DATABASE on master, then osql with Heng9.sql, then osql with Heng9Data.sql (its starting rows).
# - When it has no database PrintItems, which the print-template designer's 检查更新 (019) reads its item catalogue
#   from, it is made too: Heng9.sql's tb_xm, holding the catalogue of the database above.
# - The program runs under Mono with MONO_IOMAP=all, inside xvfb-run when there is no display.
set -u
root=$(cd "$(dirname "$0")/.." && pwd)
bin=$root/004_OBVATOR/src/bin/Debug
port=${SQLSERVER_PORT:-1433}
data=${OBVATOR_DATA:-$HOME/.local/share/obvator/sqldata}
export MONO_IOMAP=all PATH="$root/stubs/osql:$PATH"
[ -f "$bin/OBVATOR.exe" ] || { echo "build first: dotnet build 004_OBVATOR/src/OBVATOR.vbproj" >&2; exit 1; }
[ -f "$root/stubs/osql/bin/Debug/osql.exe" ] || dotnet build "$root/stubs/osql/osql.csproj" -v q -nologo >/dev/null || exit 1

spid=
if ! (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; then
  server=$root/stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll
  [ -f "$server" ] || dotnet build "$root/stubs/SqlServer/SqlServer.csproj" -v q -nologo >/dev/null || exit 1
  mkdir -p "$data"
  dotnet "$server" --data "$data" --port "$port" > "$data/server.log" 2>&1 &
  spid=$!
  trap 'kill $spid 2>/dev/null' EXIT
  for _ in $(seq 100); do grep -q listening "$data/server.log" && break; sleep 0.2; done
fi

db=$(sed -n 's:.*<DBName>\(.*\)</DBName>.*:\1:p' "$bin/regedit.xml")
sql() { osql -U sa -P "" -S "127.0.0.1,$port" "$@"; }
# (a name saved encrypted by the settings window is left alone)
if [[ "$db" =~ ^[A-Za-z0-9_]+$ ]] && ! sql -Q "select count(*) from sysdatabases where name='$db'" | tr -d ' ' | grep -qx 1; then
  echo "creating database $db"
  sql -Q "CREATE DATABASE $db" >/dev/null
  sql -d "$db" -i "$bin/Heng9.sql" >/dev/null
  sql -d "$db" -i "$bin/Heng9Data.sql" >/dev/null
fi
if [[ "$db" =~ ^[A-Za-z0-9_]+$ ]] && ! sql -Q "select count(*) from sysdatabases where name='PrintItems'" | tr -d ' ' | grep -qx 1; then
  echo "creating database PrintItems"
  sql -Q "CREATE DATABASE PrintItems" >/dev/null
  sql -d PrintItems -Q "$(sed -n '/CREATE TABLE \[dbo\]\.\[tb_xm\]/,/^)/p' "$bin/Heng9.sql")" >/dev/null
  sql -d PrintItems -Q "INSERT INTO tb_xm SELECT * FROM $db.dbo.tb_xm" >/dev/null
fi

cd "$bin"
if [ -n "${DISPLAY:-}" ]; then mono OBVATOR.exe; else xvfb-run -a mono OBVATOR.exe; fi
