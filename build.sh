#!/usr/bin/env bash
# Installs what is missing (Mono, Xvfb and OpenSSL from Debian's packages) and builds the library,
# the stand-ins, the example and the tests.
set -euo pipefail
cd "$(dirname "$0")"
packages="mono-devel libmono-system-web-services4.0-cil libmono-system-windows-forms4.0-cil xvfb xauth openssl"
if ! dpkg -s $packages >/dev/null 2>&1; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y $packages
fi
# The tests reference the library, the stand-ins and the example, so one build makes all four.
dotnet build -nologo -v q tests/LorroDor.Tests.vbproj
