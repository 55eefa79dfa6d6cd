#!/usr/bin/env bash
# Starts GoodLAN (built with `dotnet build src/GoodLAN.vbproj`) with its stand-ins: the PublicIP
# service on this machine, which the PublicIPURL setting is pointed at, and explorer.exe on PATH.
set -eu
cd "$(dirname "$0")/.."
prefix=http://127.0.0.1:8080/
dotnet build stubs/PublicIP/PublicIP.vbproj
mono stubs/PublicIP/bin/Debug/net48/PublicIP.exe "$prefix" &
stub=$!
trap 'kill $stub' EXIT
sed -i "s#key=\"PublicIPURL\" value=\"[^\"]*\"#key=\"PublicIPURL\" value=\"${prefix}publicip\"#" src/bin/Debug/net48/GoodLAN.exe.config
PATH="$PWD/stubs:$PATH" MONO_IOMAP=all mono src/bin/Debug/net48/GoodLAN.exe
