#!/usr/bin/env bash
# Builds the program, the Excel stand-in and the tests into build/tests, then runs the tests
# under Mono inside Xvfb. Exits non-zero when the build or any test fails.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/ExcelTools.Tests -o build/tests -nologo -v q -clp:ErrorsOnly
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
set +e
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" \
    mono "$runner" build/tests/ExcelTools.Tests.dll -noshadow -parallel none -xml build/tests/results.xml
status=$?
set -e
# The closing line in the plain form: "N passed, N failed".
python3 - build/tests/results.xml <<'PY'
import sys, xml.etree.ElementTree as tree
run = tree.parse(sys.argv[1]).getroot().find("assembly")
print("%d passed, %d failed" % (int(run.get("passed")), int(run.get("failed")) + int(run.get("errors"))))
PY
exit $status
