#!/bin/bash
# Builds the stand-ins: SQL Server, web servers, PP setup and the PP program twice: at the latest version of
# WebServer/data/versions.json into out/ (with ppsetup.exe: the payload of the setup zips) and at an older
# version into PP/PP.exe (the installed PP). out/ and PP/PP.exe are not committed.
set -e
cd "$(dirname "$0")"
B="dotnet build -nologo -v q"
$B SqlServer
$B WebServer
$B Explorer
chmod +x Explorer/bin/Debug/net48/explorer.exe  # Mono finds a program on PATH only when it may be executed
$B PPSetup -o out/setup
LATEST=$(grep -o '"pp": *"[0-9.]*"' WebServer/data/versions.json | grep -o '[0-9][0-9.]*')
$B PPProgram -p:Version=${LATEST%%.*}.$((10#${LATEST#*.})).0 -o out/latest
$B PPProgram -p:Version=4.10.0 -o out/installed
cp out/setup/ppsetup.exe out/latest/PP.exe out/
cp out/installed/PP.exe PP/PP.exe
