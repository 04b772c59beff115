#!/usr/bin/env bash
# Starts eTools2008 under Mono (under Xvfb where no display is set). The demo company file
# is made from schema.sql when it is missing.
cd "$(dirname "$0")"
demo="${ETOOLS_DEMO_DIR:-$HOME/eTools2008Demo}"
if [ ! -f "$demo/demo.mdb" ]; then
  mkdir -p "$demo" && sqlite3 "$demo/demo.mdb" < schema.sql || exit 1
  echo "Demo company file: $demo/demo.mdb"
fi
exe=src/bin/Debug/net48/eTools2008.exe
[ -f "$exe" ] || dotnet build src/eTools2008.vbproj -nologo -v q || exit 1
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$exe"
fi
exec mono "$exe"
