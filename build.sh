#!/usr/bin/env bash
# Builds the stand-ins in stubs/ (into stubs/bin), the program and its tests; with "test", then runs
# the tests under Mono and Xvfb. Installs Mono and Xvfb from Debian's packages (as root) when missing.
set -euo pipefail
cd "$(dirname "$0")"
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y mono-devel libmono-system-windows-forms4.0-cil libgdiplus xvfb xauth
fi
mkdir -p stubs/bin
gcc -Wall -O2 -shared -fPIC -Wl,-soname,libkernel32.so -o stubs/bin/libkernel32.so stubs/kernel32.c
gcc -Wall -O2 -shared -fPIC -Wl,-rpath,'$ORIGIN' -o stubs/bin/libausb.so stubs/ausb.c -Lstubs/bin -lkernel32
dotnet build tests/USBdownload1.Tests.vbproj
if [ "${1:-}" = test ]; then
    packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
    MONO_IOMAP=all LD_LIBRARY_PATH="$PWD/stubs/bin" xvfb-run -a mono \
        "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
        tests/bin/Debug/net48/USBdownload1.Tests.dll -noshadow
fi
