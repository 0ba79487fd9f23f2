#!/bin/bash
# Starts the program: MariaDB (loaded from db/ when the database is new), CUPS with its PDF printer, the local mail server,
# the build, then ClientStart.exe on the current display (use `xvfb-run -a bash start.sh` without one).
cd "$(dirname "$0")"
export MONO_IOMAP=all FONTCONFIG_FILE=$PWD/ClientStart/fonts.conf
bash db/server.sh || exit 1
bash printer.sh || exit 1
bash mail.sh || exit 1
mysql -uroot -e "use clientshare" 2>/dev/null || bash db/load.sh clientshare || exit 1
bash stubs/native/build.sh || exit 1
dotnet build ClientStart/ClientStart.vbproj -nologo -v q 2>&1 | grep -E " error |rror\(s\)"
[ "${PIPESTATUS[0]}" = 0 ] || exit 1
cd ClientStart/bin/Debug && exec mono ClientStart.exe
