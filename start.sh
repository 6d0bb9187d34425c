#!/usr/bin/env bash
# Starts a program with what it needs from stubs/ (after bash build.sh): bash start.sh 004 | 003
# It runs on $DISPLAY when that is set, else on a new Xvfb. A system tray (trayer) starts first, so that the
# programs' tray icons show; for 004 the weather and Daytime stand-ins (stubs/servers) run in the background.
# All of them stop when the program ends.
set -euo pipefail
cd "$(dirname "$0")"
case "${1:-004}" in
  004) exe=out/京鼎石英钟.exe ;;
  003) exe=out/动画时钟/动画时钟.exe ;;
  *) echo "usage: bash start.sh 004|003" >&2; exit 2 ;;
esac
[ -n "${DISPLAY:-}" ] || exec xvfb-run -a -s "-screen 0 1280x800x24" bash "$0" "${1:-004}"
export MONO_IOMAP=all LANG=zh_CN.UTF-8 TZ=Asia/Shanghai FONTCONFIG_FILE="$PWD/stubs/fonts/fonts.conf" \
  ALSA_CONFIG_PATH="$PWD/stubs/alsa/asound.conf"
# What every Windows machine has and Mono lacks: the HKLM Run key that both programs open.
csharp -e 'Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@"Software\Microsoft\Windows\CurrentVersion\Run").Close();'
pids=()
trap 'kill "${pids[@]}" 2>/dev/null || true' EXIT
trayer --edge bottom --align right --widthtype request --height 24 --transparent false & pids+=($!)
for _ in $(seq 50); do xdotool search --name '^panel$' >/dev/null && break; sleep 0.1; done
if [ "${1:-004}" = 004 ]; then
  # The weather port is the one that the program's default 天气地址信息 names; Daytime is always on 13.
  mono stubs/servers/bin/Debug/Servers.exe weather 18080 stubs/servers/weather-sample.txt & pids+=($!)
  mono stubs/servers/bin/Debug/Servers.exe daytime 13 & pids+=($!)
fi
mono "$exe"
