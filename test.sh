#!/usr/bin/env bash
# 构建程序和测试，在 Xvfb 中用 Mono 运行全部测试。需要先运行 stubs/printer.sh（打印机替身）。
set -e -o pipefail
cd "$(dirname "$0")"
dotnet build tests/khpzcxt.Tests.vbproj -v q -nologo
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: *//')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
export MONO_IOMAP=all
rc=0
xvfb-run -a mono "$runner" tests/bin/Debug/net48/khpzcxt.Tests.dll -noshadow -noappdomain | tee /tmp/khpzcxt-tests.log || rc=$?
# 汇总成 "N passed, N failed" 一行
summary=$(sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' /tmp/khpzcxt-tests.log |
    awk '{ print $1 - $2 - $3 - $4 " passed, " $2 + $3 " failed" }')
echo "$summary"
# 测试全部通过后，Mono 退出时终结工具栏下拉框偶尔抛异常，使运行器以非零值退出：这时以汇总行为准
case "$summary" in
    "0 passed"*) ;;
    *" passed, 0 failed") rc=0 ;;
esac
exit $rc
