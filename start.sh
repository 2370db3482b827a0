#!/usr/bin/env bash
# Builds and starts the program on this machine, with the stub MG_Status server (stubs/MG_StatusServer)
# for shared files, log upload, licence checks and updates. The built RalvoTor.exe.config is pointed
# at the stub; the stub stops when the program exits.
#   MG_STATUS_FOLDER  the stub's file store (default ~/.local/share/MG_StatusServer)
#   MG_STATUS_VERSION the program version the stub offers (default 1.0.0.0)
set -euo pipefail
cd "$(dirname "$0")"
dotnet build RalvoTor.sln -nologo -v q >/dev/null
export MONO_IOMAP=all
bin=001_RalvoTor/src/bin/Debug/net48
out=$(mktemp)
mono stubs/MG_StatusServer/bin/Debug/net48/MG_StatusServer.exe "${MG_STATUS_FOLDER:-$HOME/.local/share/MG_StatusServer}" 0 "${MG_STATUS_VERSION:-1.0.0.0}" >"$out" &
server=$!
trap 'kill $server 2>/dev/null; rm -f "$out"' EXIT
for i in $(seq 1 50); do [ -s "$out" ] && break; sleep 0.2; done
url=$(head -n 1 "$out")
sed -i "s#<value>[^<]*mg_status.asmx</value>#<value>$url</value>#" "$bin/RalvoTor.exe.config"
mono "$bin/RalvoTor.exe" "$@"
