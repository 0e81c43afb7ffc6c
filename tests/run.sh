#!/usr/bin/env bash
# Builds TextSS.net and its tests, then runs the tests under Mono in a virtual display.
# The runner is given the test assembly alone: the program reads its command line (a folder
# to add, an extension), and Ui.Files answers the error it reports for that argument.
set -euo pipefail
cd "$(dirname "$0")/TextSS.net.Tests"
dotnet build -nologo -v quiet
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
cd bin/Debug/net48
# Each run starts as a first start: no settings, pattern lists or logs from an earlier run.
rm -rf ユーザー設定 ユーザー置換リスト 置換ログ エラーログ
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1400x1000x24" mono "$runner" TextSS.net.Tests.dll
