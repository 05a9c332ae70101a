#!/usr/bin/env bash
# テストのビルドと実行（Mono + Xvfb）。README の「テスト」コマンド
# 各テストは本物のフォーム（外部ステップ表は 1048576 行）を作るので、メモリを抑えるためにクラスごとにプロセスを分ける。
# 引数（例：-method 名前）を渡すと、その一回だけ実行する。保存される設定（user.config）はプロセスごとに一時フォルダへ。
set -euo pipefail
cd "$(dirname "$0")"
dotnet build WindowsApplication.Tests.vbproj -v q -nologo -clp:ErrorsOnly
runner=$(find ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48 -name xunit.console.exe | head -1)
out=$(mktemp)
export MONO_IOMAP=all
if [ $# -gt 0 ]; then runs=("$*"); else runs=($(grep -ho "^Public Class [A-Za-z]*Tests" *.vb | awk '{print "-class WindowsApplication.Tests." $3}' | tr ' ' '#')); fi
set +e
for a in "${runs[@]}"; do XDG_DATA_HOME=$(mktemp -d) XDG_CONFIG_HOME=$(mktemp -d) xvfb-run -a -n $((100 + RANDOM % 800)) -s "-screen 0 1400x900x24" mono "$runner" bin/Debug/net48/WindowsApplication.Tests.dll -parallel none -noshadow ${a//#/ } || echo "FAILED: $a"; done | tee "$out"
rc=0; grep -q "^FAILED: " "$out" && rc=1
set -e
# 締めの一行：N passed, N failed
awk '/Total: [0-9]+/ { gsub(",", ""); for (i = 1; i <= NF; i++) { if ($i == "Total:") t += $(i+1); if ($i == "Errors:") e += $(i+1); if ($i == "Failed:") f += $(i+1); if ($i == "Skipped:") s += $(i+1) } }
     END { printf "%d passed, %d failed, %d skipped\n", t - f - e - s, f + e, s }' "$out"
exit $rc
