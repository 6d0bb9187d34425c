#!/usr/bin/env bash
# Starts a program under Xvfb with what it needs from stubs/ (after bash build.sh): bash start.sh 004 | 003
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all LANG=zh_CN.UTF-8 ALSA_CONFIG_PATH="$PWD/stubs/alsa/asound.conf"
# What every Windows machine has and Mono lacks: the HKLM Run key that both programs open.
csharp -e 'Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@"Software\Microsoft\Windows\CurrentVersion\Run").Close();'
case "${1:-004}" in
  004) exec xvfb-run -a -s "-screen 0 1280x800x24" mono out/京鼎石英钟.exe ;;
  003) exec xvfb-run -a -s "-screen 0 1280x800x24" mono out/动画时钟/动画时钟.exe ;;
  *) echo "usage: bash start.sh 004|003" >&2; exit 2 ;;
esac
