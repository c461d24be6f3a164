#!/usr/bin/env bash
# Starts the repository window (UCRepositoryHost) against the SQL Server stand-in: builds if needed, starts the
# stand-in on 127.0.0.1,${PORT:-14330} (data in ${DATA:-$HOME/.backend-sqldata}, user sa, password
# ${PASSWORD:-Secret1!}), writes the MainRepository registry values for it when there are none yet,
# and runs the window under Xvfb unless DISPLAY is set. The window offers to create the repository.
# With DBSERVERS=1 it also starts a MariaDB and a PostgreSQL server on loopback (tests/dbservers.sh;
# user tester) and prints their ports, to add them as servers of type MySQL and PostgreSQL.
set -u
cd "$(dirname "$0")"
port=${PORT:-14330}; data=${DATA:-$HOME/.backend-sqldata}; password=${PASSWORD:-Secret1!}
[ -f UCRepositoryHost/bin/Debug/net48/UCRepositoryHost.exe ] || dotnet build BackEnd.sln -v q -nologo -clp:ErrorsOnly || exit 1
dotnet stubs/sqlserver/bin/Debug/net10.0/SqlServerStandIn.dll --port "$port" --data "$data" --user sa --password "$password" &
standin=$!
trap 'kill $standin' EXIT
if [ "${DBSERVERS:-}" = 1 ]; then
  source tests/dbservers.sh
  trap 'kill $standin; stop_dbservers' EXIT
  echo "MariaDB on 127.0.0.1 port $MARIADB_PORT, PostgreSQL on 127.0.0.1 port $POSTGRES_PORT, user tester, password $DBSERVERS_PASSWORD"
fi
key="$HOME/.mono/registry/CurrentUser/software/galteza/mainrepository"
if [ ! -f "$key/values.xml" ]; then
  mkdir -p "$key"
  cat > "$key/values.xml" <<XML
<values>
<value name="Server_Address" type="string">127.0.0.1,$port</value>
<value name="Username" type="string">sa</value>
<value name="Password" type="string">$password</value>
<value name="Authentication_Type" type="string">SQL_Authentication</value>
<value name="Database" type="string">DLRepository</value>
</values>
XML
fi
cd UCRepositoryHost/bin/Debug/net48
export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then mono UCRepositoryHost.exe; else xvfb-run -a -s "-screen 0 1280x900x24" mono UCRepositoryHost.exe; fi
