#!/bin/sh
# Starts astro.exe under Mono. Usage: ./start.sh [folder of astro.exe]
# Builds nothing. Puts each per-user default (defaults/ beside astro.exe) into the per-user folder
# (ApplicationData/AWBStarCharts, as the program names it) when the user has none, never
# overwriting a user's file, then runs the program from its own folder (it reads DAL/ from there).
set -e
exe_dir=$(cd "${1:-$(dirname "$0")/astro/astro/bin/Debug/net48}" && pwd)
user_dir="${XDG_CONFIG_HOME:-$HOME/.config}/AWBStarCharts"
mkdir -p "$user_dir"
for f in "$exe_dir"/defaults/*; do
  [ -e "$user_dir/${f##*/}" ] || cp "$f" "$user_dir/"
done
cd "$exe_dir"
export MONO_IOMAP=all
export MONO_ENV_OPTIONS=-O=-inline  # Mono 6.8's JIT aborts on the moon series otherwise (README)
if [ -n "$DISPLAY" ]; then exec mono astro.exe; else exec xvfb-run -a mono astro.exe; fi
