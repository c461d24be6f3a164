#!/usr/bin/env bash
# Installs what the build and the runs need and the machine lacks: mono (runs the net48 programs
# and tests) and Xvfb (a display for the Windows Forms windows).
set -e
need=()
command -v mono >/dev/null || need+=(mono-complete)
command -v xvfb-run >/dev/null || need+=(xvfb xauth)
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi
