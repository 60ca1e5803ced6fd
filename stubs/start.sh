#!/usr/bin/env bash
# Start command on this machine: builds, serves the stand-in program as the two download servers'
# Framework.exe and Sherpa Bee.exe on a loopback file server, points the installer's settings at it,
# puts the stand-in beside the installer as shutdown.exe, and runs the installer under Mono.
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
dotnet build "$top/src/SherpaBee11Installer.vbproj" -nologo -v q
out=$top/src/bin/Debug/net48
standin=$top/stubs/StandIn/bin/Debug/net48/StandIn.exe
www=$(mktemp -d)
cp "$standin" "$www/Framework.exe"
cp "$standin" "$www/Sherpa Bee.exe"
cp "$standin" "$out/shutdown.exe"
port=$(python3 -c 'import socket; s = socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])')
python3 -m http.server "$port" --bind 127.0.0.1 --directory "$www" >/dev/null 2>&1 &
server=$!
trap 'kill $server; rm -rf "$www"' EXIT
sed -i -e "/name=\"FrameworkUrl\"/{n;s#<value>.*</value>#<value>http://127.0.0.1:$port/Framework.exe</value>#}" \
       -e "/name=\"SherpaUrl\"/{n;s#<value>.*</value>#<value>http://127.0.0.1:$port/Sherpa%20Bee.exe</value>#}" \
       "$out/SherpaBee11Installer.exe.config"
mkdir -p "$HOME/Desktop"
cd "$out"
MONO_IOMAP=all mono SherpaBee11Installer.exe
