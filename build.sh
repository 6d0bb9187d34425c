#!/usr/bin/env bash
# Builds every part and runs the tests: bash build.sh
set -euo pipefail
cd "$(dirname "$0")"
# The same settings as start.sh, so that the tests run as the program does (see README).
export MONO_IOMAP=all LANG=zh_CN.UTF-8 TZ=Asia/Shanghai FONTCONFIG_FILE="$PWD/stubs/fonts/fonts.conf" \
  ALSA_CONFIG_PATH="$PWD/stubs/alsa/asound.conf"
dotnet build All.slnx -nologo -v q
# The native stand-in for the Windows DLLs, beside every assembly that calls them.
for d in out out/动画时钟 tests/bin; do bash stubs/win32/build.sh "$d"; done
# What every Windows machine has and Mono lacks: the HKLM Run key that both programs open.
csharp -e 'Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@"Software\Microsoft\Windows\CurrentVersion\Run").Close();'
# The runner lies beside the tests, so that Application.StartupPath is the tests' folder.
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
cp -f "$packages"/xunit.runner.console/2.9.3/tools/net48/xunit.* tests/bin/
xvfb-run -a mono tests/bin/xunit.console.exe tests/bin/Tests.dll -noappdomain -parallel none | tee tests/bin/run.log || status=$?
sed -nE 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/echo "$((\1-\2-\3-\4)) passed, $((\2+\3)) failed"/p' tests/bin/run.log | sh
exit "${status:-0}"
