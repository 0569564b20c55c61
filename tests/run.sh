#!/usr/bin/env bash
# Installs what the build and the tests need (Mono from Debian, Xvfb), builds the library, the
# installer, the example and the tests, and runs the tests under Mono on a virtual display.
set -euo pipefail
cd "$(dirname "$0")/.."
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v xauth >/dev/null \
   || [ ! -e /usr/lib/mono/4.5/System.Windows.Forms.dll ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-devel libmono-system-windows-forms4.0-cil xvfb xauth >/dev/null
fi
dotnet build examples/MakePackage/MakePackage.vbproj -nologo -v q
dotnet build tests/Tests.vbproj -nologo -v q
work="${TMPDIR:-/tmp}/pelvetix-tests"
rm -rf "$work" && mkdir -p "$work/home"
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
# Mono's registry and the user's home are the tests' own, so the machine's are left as they are.
MONO_REGISTRY_PATH="$work/registry" HOME="$work/home" MONO_IOMAP=all xvfb-run -a mono "$runner" tests/bin/Debug/net48/Tests.dll -parallel none | tee /tmp/pelvetix-tests.log
awk -F'[:,] *' '/Total:/ {print "tests: " $2 - $4 - $6 - $8 " passed, " $4 + $6 " failed, " $8 " skipped"}' /tmp/pelvetix-tests.log
