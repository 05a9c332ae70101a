#!/usr/bin/env bash
# テストのビルドと実行（Mono + Xvfb）。README の「テスト」コマンド
set -euo pipefail
cd "$(dirname "$0")"
dotnet build WindowsApplication.Tests.vbproj -v q -nologo -clp:ErrorsOnly
runner=$(find ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48 -name xunit.console.exe | head -1)
export MONO_IOMAP=all XDG_DATA_HOME=$(mktemp -d) XDG_CONFIG_HOME=$(mktemp -d)
set +e
xvfb-run -a -s "-screen 0 1400x900x24" mono "$runner" bin/Debug/net48/WindowsApplication.Tests.dll -parallel none -noshadow "$@" | tee /tmp/xunit.out
rc=${PIPESTATUS[0]}
set -e
# 締めの一行：N passed, N failed
awk '/Total: [0-9]+/ { gsub(",", ""); for (i = 1; i <= NF; i++) { if ($i == "Total:") t = $(i+1); if ($i == "Errors:") e = $(i+1); if ($i == "Failed:") f = $(i+1); if ($i == "Skipped:") s = $(i+1) } }
     END { if (t != "") printf "%d passed, %d failed, %d skipped\n", t - f - e - s, f + e, s }' /tmp/xunit.out
exit $rc
