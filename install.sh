#!/usr/bin/env bash
# Installs what the build and the runs need and the machine lacks: mono (runs the net48 programs
# and tests), Xvfb (a display for the Windows Forms windows), and the MariaDB and PostgreSQL
# servers that the tests of MySQL and PostgreSQL servers connect to.
set -e
need=()
command -v mono >/dev/null || need+=(mono-complete)
command -v xvfb-run >/dev/null || need+=(xvfb xauth)
command -v mariadbd >/dev/null || need+=(mariadb-server)
ls /usr/lib/postgresql/*/bin/initdb >/dev/null 2>&1 || need+=(postgresql)
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi
