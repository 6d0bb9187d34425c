#!/usr/bin/env bash
# Builds every part and runs the tests: bash build.sh
set -euo pipefail
cd "$(dirname "$0")"
# The same settings as start.sh, so that the tests run as the program does (see README).
export MONO_IOMAP=all LANG=zh_CN.UTF-8 TZ=Asia/Shanghai FONTCONFIG_FILE="$PWD/stubs/fonts/fonts.conf" \
  ALSA_CONFIG_PATH="$PWD/stubs/alsa/asound.conf"
dotnet build All.slnx -nologo -v q
# The desktop pet that 锁屏特效 宠物鱼 shows: one Animal\*.anm (a serialized DFishShow.Animal), two placeholder frames.
csharp -r:out/DFishShow.dll -r:System.Drawing -e '
  var l = new System.Drawing.Bitmap(120, 40);
  using (var g = System.Drawing.Graphics.FromImage(l))
    for (int i = 0; i < 2; i++) {
      g.FillEllipse(System.Drawing.Brushes.Orange, i * 60 + 4, 10, 40, 20);
      g.FillPolygon(System.Drawing.Brushes.Orange, new[] { new System.Drawing.Point(i * 60 + 40, 20), new System.Drawing.Point(i * 60 + 56, 10 + 4 * i), new System.Drawing.Point(i * 60 + 56, 30 - 4 * i) });
    }
  var r = (System.Drawing.Bitmap)l.Clone();
  r.RotateFlip(System.Drawing.RotateFlipType.RotateNoneFlipX);
  System.IO.Directory.CreateDirectory("out/Animal");
  using (var f = System.IO.File.Create("out/Animal/小丑鱼.anm"))
    new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(f, new DFishShow.Animal(l, r, null, 2));'
# The native stand-in for the Windows DLLs, beside every assembly that calls them.
for d in out out/动画时钟 tests/bin; do bash stubs/win32/build.sh "$d"; done
# What every Windows machine has and Mono lacks: the HKLM Run key that both programs open.
csharp -e 'Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@"Software\Microsoft\Windows\CurrentVersion\Run").Close();'
# The runner lies beside the tests, so that Application.StartupPath is the tests' folder.
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
cp -f "$packages"/xunit.runner.console/2.9.3/tools/net48/xunit.* tests/bin/
# -noreset: an X server resets when its last client leaves and refuses connections meanwhile; on a busy machine
# the runner's first connection fell into that gap ("Could not open display").
xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" mono tests/bin/xunit.console.exe tests/bin/Tests.dll -noappdomain -parallel none | tee tests/bin/run.log || status=$?
sed -nE 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/echo "$((\1-\2-\3-\4)) passed, $((\2+\3)) failed"/p' tests/bin/run.log | sh
exit "${status:-0}"
