#!/usr/bin/env bash
# Stand-in for the game client, which is a game program and is not rebuilt here. It lays out,
# under the folder it is given, a live client (DIR/ko-KR) and a test client (DIR/ko-KR-x-TEST)
# with the files the main window checks for, and writes their RootPath values into a Mono
# registry folder, DIR/registry, for MONO_REGISTRY_PATH.
# Usage: bash stubs/client.sh DIR
set -euo pipefail
root=$(mkdir -p "$1" && cd "$1" && pwd)
for client in "$root/ko-KR" "$root/ko-KR-x-TEST"; do
  mkdir -p "$client/bin" "$client/hfs"
  : > "$client/heroes.exe"
  : > "$client/MabinogiHeroesEndingFlash.exe"
  printf 'stand-in client\r\n' > "$client/CurrentInfo.txt"
  printf '"ScreenWidth" "1024"\r\n"ScreenHeight" "768"\r\n"ScreenWindowed" "0"\r\n' > "$client/bin/config_material.txt"
done
# Mono keeps HKEY_LOCAL_MACHINE\SOFTWARE\... as lower-case folders, each value in values.xml.
rootpath() {
  mkdir -p "$root/registry/LocalMachine/software/nexon/$1"
  printf '<values>\n<value name="RootPath"\ntype="string">%s</value>\n</values>\n' "$2" \
    > "$root/registry/LocalMachine/software/nexon/$1/values.xml"
}
rootpath heroes/ko-kr "$root"
rootpath heroes-test/ko-kr-x-test "$root/ko-KR-x-TEST"
echo "MONO_REGISTRY_PATH=$root/registry"
