#!/bin/sh
# Starts StartUp List under Mono. windir points at the regedit stand-in, and what Windows always
# holds (CurrentVersion, the two Startup folders, CLSID and the Control Panel's NameSpace) is
# seeded into Mono's registry first.
root=$(cd "$(dirname "$0")/.." && pwd)
export windir="$root/stubs/regedit/bin/Debug/net48" MONO_IOMAP=all
export MONO_REGISTRY_PATH="${MONO_REGISTRY_PATH:-$HOME/.mono/machine-registry}"
folders="${STARTUP_FOLDERS:-$HOME/StartUp List}"
mkdir -p "$folders/All Users" "$folders/Current User"
cat > "$folders/seed.reg" <<REG
REGEDIT4

[HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders]
"Common Startup"="$folders/All Users"

[HKEY_CURRENT_USER\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders]
"Startup"="$folders/Current User"

[HKEY_CLASSES_ROOT\CLSID]

[HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\ControlPanel\NameSpace]
REG
mono "$windir/regedit.exe" /s "$folders/seed.reg"
exec mono "$root/src/bin/Debug/net48/StartUpList.exe"
