#!/usr/bin/env bash
# Starts Trader: builds it, starts the SQL Server stand-in on 127.0.0.1:1433 (data in ~/.trader)
# unless something already listens there, then runs the program under Mono.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Trader.sln -v q -nologo
if ! (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; then
    mkdir -p "$HOME/.trader"
    TRADER_DRIVE_C="$HOME/.trader/C" nohup dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll 1433 "$HOME/.trader/sqldata" src/Database > "$HOME/.trader/sqlserver.log" 2>&1 &
    until grep -q READY "$HOME/.trader/sqlserver.log"; do
        pgrep -f "SqlServer.dll 1433" >/dev/null || { cat "$HOME/.trader/sqlserver.log"; exit 1; }
        sleep 0.2
    done
fi
# The program's C:\ paths land in its working folder, the stand-in's TRADER_DRIVE_C (README, Paths).
mkdir -p "$HOME/.trader/C/C:/TSDATA/Temp"
# Mono's file dialogs open in the Desktop folder and refuse to open where it is missing.
mkdir -p "$HOME/Desktop"
export MONO_IOMAP=all
# The designers' font, Microsoft Sans Serif, is drawn with Liberation Sans of the same widths.
export FONTCONFIG_FILE="$PWD/fonts.conf"
cd "$HOME/.trader/C"
exec mono "$OLDPWD/src/bin/Debug/net48/Trader.exe"
