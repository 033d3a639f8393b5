#!/usr/bin/env bash
# Stand-in for a Windows user profile, and the program's start command. It builds TordaLor when
# needed, makes the folders of a user profile under $HOME/.winhost/profile, writes the Shell
# Folders values into Mono's registry, makes the services file ($HOME/.winhost/services) and the
# restore store ($HOME/.winhost/SystemRestore) where missing, and starts the program under Mono,
# under Xvfb when there is no display.
set -e
here=$(cd "$(dirname "$0")/.." && pwd)
exe="$here/src/bin/Debug/net48/TordaLor.exe"
if [ ! -f "$exe" ] || [ -n "$(find "$here/src" "$here/stubs" -newer "$exe" -type f -not -path '*/bin/*' -not -path '*/obj/*' | head -n 1)" ]; then
  dotnet build "$here/src/TordaLor.vbproj" >&2
fi
host="$HOME/.winhost"
profile="$host/profile"
mkdir -p "$profile/Cookies" "$profile/History" "$profile/Recent" "$profile/Temporary Internet Files" "$profile/AppData/Local" "$profile/Temp" "$host/SystemRestore"
# Mono keeps HKEY_CURRENT_USER in files; its value names are case-sensitive, so each is written under the name the code reads.
key="$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/explorer/shell folders"
mkdir -p "$key"
{
  echo '<values>'
  for pair in "Cookies=Cookies" "Local AppData=AppData/Local" "history=History" "recent=Recent" "cache=Temporary Internet Files"; do
    echo "<value name=\"${pair%%=*}\" type=\"string\">$profile/${pair#*=}</value>"
  done
  echo '</values>'
} > "$key/values.xml"
[ -f "$host/services" ] || printf '%s\n' "Spooler|Print Spooler|Running" "W32Time|Windows Time|Running" "wuauserv|Windows Update|Stopped" > "$host/services"
export TMPDIR="$profile/Temp" MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  exec xvfb-run -a mono "$exe" "$@"
fi
exec mono "$exe" "$@"
