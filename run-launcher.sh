#!/usr/bin/env bash
# Starts the launcher (FenviRo) under Xvfb (unless DISPLAY is set), with its arguments. The programs it
# starts are the recording stand-in stubs/programs/record (their calls go to $STUB_LOG): links to it
# named after each program are put first on PATH, SSMS is registered under App Paths, and the
# products named in PRODUCTS (default "ClipTable LogTableViewer"; "" for none) are registered as
# installed, the others unregistered; the links' folder is removed when the launcher ends. Mono
# here never hands a web page to xdg-open; it only looks for the address as a program on PATH, so
# the pages the launcher opens are links to the stand-in at those paths: the maker's site in $bin,
# each product's page in $bin/pages. Example: ./run-launcher.sh /fakenotinstalled=true
set -u
cd "$(dirname "$0")"
root=$(pwd)
[ -f FenviRo/bin/Debug/net48/FenviRo.exe ] || dotnet build BackEnd.sln -v q -nologo -clp:ErrorsOnly || exit 1
bin=$(mktemp -d)
trap 'rm -rf "$bin"' EXIT
products="ClipTable DatabaseFileExplorer LogTableViewer SqlTableZip SuperBulkCopy SqlStripes DCC LoggerConsole"
mkdir -p "$bin/http:" "$bin/pages/http:/galteza.com"
for p in powershell mstsc Ssms.exe Profiler.exe http:/galteza.com $(printf '%s.exe ' $products) $(printf 'pages/http:/galteza.com/%s ' ${products,,}); do
  ln -s "$root/stubs/programs/record" "$bin/$p"
done
export PATH="$bin:$bin/pages:$PATH" MONO_IOMAP=all
reg="Microsoft.Win32.Registry.CurrentUser.CreateSubKey"
code="$reg(@\"Software\\Microsoft\\Windows\\CurrentVersion\\App Paths\\Ssms.exe\").SetValue(\"\", \"$bin/Ssms.exe\");"
for p in $products; do
  case " ${PRODUCTS-ClipTable LogTableViewer} " in
    *" $p "*) code="$code $reg(@\"Software\\GalteZa\\$p\").SetValue(\"ExecutablePath\", \"$bin/$p.exe\");" ;;
    *) code="$code $reg(@\"Software\\GalteZa\\$p\").DeleteValue(\"ExecutablePath\", false);" ;;
  esac
done
csharp -e "$code" >/dev/null
cd FenviRo/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then mono FenviRo.exe "$@"; else xvfb-run -a -s "-screen 0 1280x900x24" mono FenviRo.exe "$@"; fi
