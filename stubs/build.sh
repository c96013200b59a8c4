#!/bin/bash
# Builds the stand-ins: the native library for the Windows DLLs and the quote feed
# (bin/libwinstub.so), the Mono config mapping those DLLs to it (bin/mono.config: the system
# config plus the maps of mono.config, with the library's absolute path), and the web-service host
# with its services (site/bin). Run a program with: mono --config stubs/bin/mono.config X.exe
set -e
cd "$(dirname "$0")"
mkdir -p bin
gcc -shared -fPIC -O2 -o bin/libwinstub.so native/*.c -lpthread
lib="$PWD/bin/libwinstub.so"
{
  grep -v '</configuration>' /etc/mono/config
  sed -n '/^<configuration>/,/^<\/configuration>/p' mono.config | grep -v 'configuration>' | sed "s#libwinstub\.so#$lib#g"
  echo '</configuration>'
} > bin/mono.config
dotnet build AsmxHost -c Release -nologo -v q
dotnet build Services -c Release -nologo -v q
