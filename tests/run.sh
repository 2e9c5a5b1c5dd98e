#!/usr/bin/env bash
# Builds everything and runs all tests under Xvfb; ends with the line "N passed, N failed".
set -o pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all FONTCONFIG_FILE="$PWD/stubs/fonts.conf" PATH="$PATH:$PWD/stubs"
rc=0
xvfb-run -a -s "-screen 0 1920x1080x24" dotnet test tests/Tests.vbproj 2>&1 | tee test.log || rc=$?
awk '/(Passed|Failed)! +- Failed:/{gsub(",","");f+=$4;p+=$6} END{print p+0" passed, "f+0" failed"}' test.log
exit $rc
