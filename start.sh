#!/usr/bin/env bash
# Starts one of the two programs under Mono: ./start.sh syspad, or ./start.sh editor
# Without a DISPLAY it starts Xvfb on :99 first, and for SysPad Debian's trayer as the tray.
set -e
cd "$(dirname "$0")"
case "${1:-}" in
  syspad) project=SysPad/src/SysPad.vbproj; exe=SysPad/src/bin/Debug/net48/SysPad.exe ;;
  editor) project=Editor/src/Editor.csproj; exe=Editor/src/bin/Debug/net48/Editor.exe ;;
  *) echo "usage: ./start.sh syspad|editor" >&2; exit 2 ;;
esac
[ -f "$exe" ] || dotnet build "$project" -nologo -v q
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:99
  Xvfb :99 -screen 0 1024x768x24 >/dev/null 2>&1 &
  sleep 1
fi
if [ "$1" = syspad ]; then
  pgrep -r R,S,D -x trayer >/dev/null || { trayer --edge bottom --align right --widthtype pixel --width 100 --heighttype pixel --height 24 & sleep 1; }
  # Windows always has the Run key that the Settings dialog opens; Mono's registry is given it here.
  mkdir -p "$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run"
  # The Windows programs that SysPad starts are the stand-ins of stubs/ (see stubs/bin/windows-stand-in).
  export PATH="$PWD/stubs/bin:$PATH"
fi
MONO_IOMAP=all exec mono "$exe"
