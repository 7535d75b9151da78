#!/usr/bin/env bash
# Stand-in environment: starts the stand-ins in the background from their build output
# (build first: dotnet build BackEnd.sln), creates the databases, and writes the registry values
# the code reads to find them. Stop with: bash stubs/env/down.sh
#
# Settings (environment): SQL_PORT (14330), REMOTE_PORT (8765), ENV_DATA (/tmp/backend-env), DB_NUMBER (1),
#   RE_DSN / RE_DB (RE7), EE_DSN / EE_DB (EE).
set -euo pipefail
ROOT="$(cd "$(dirname "$0")/../.." && pwd)"
SQL_PORT="${SQL_PORT:-14330}"
REMOTE_PORT="${REMOTE_PORT:-8765}"
ENV_DATA="${ENV_DATA:-/tmp/backend-env}"
DB_NUMBER="${DB_NUMBER:-1}"
RE_DSN="${RE_DSN:-RE7}"; RE_DB="${RE_DB:-RE7}"
EE_DSN="${EE_DSN:-EE}";  EE_DB="${EE_DB:-EE}"
SQL_EXE="$ROOT/stubs/SqlServer/bin/Debug/net48/SqlServer.exe"
mkdir -p "$ENV_DATA"

# SQL Server stand-in (TDS on 127.0.0.1,$SQL_PORT; one SQLite file per catalog in $ENV_DATA/sql)
if [ -f "$ENV_DATA/sqlserver.pid" ] && kill -0 "$(cat "$ENV_DATA/sqlserver.pid")" 2>/dev/null; then
  echo "SQL Server stand-in already running (pid $(cat "$ENV_DATA/sqlserver.pid"))"
else
  MONO_IOMAP=all nohup mono "$SQL_EXE" --port "$SQL_PORT" --data "$ENV_DATA/sql" --db "$RE_DB" --db "$EE_DB" \
    > "$ENV_DATA/sqlserver.log" 2>&1 &
  echo $! > "$ENV_DATA/sqlserver.pid"
  for _ in $(seq 50); do grep -q listening "$ENV_DATA/sqlserver.log" 2>/dev/null && break; sleep 0.2; done
  cat "$ENV_DATA/sqlserver.log"
  grep -q listening "$ENV_DATA/sqlserver.log" || { rm -f "$ENV_DATA/sqlserver.pid"; echo "SQL Server stand-in did not start" >&2; exit 1; }
fi

# Remote web services stand-in (provisioning etc., HTTP on 127.0.0.1:$REMOTE_PORT)
if [ -f "$ENV_DATA/remoteservices.pid" ] && kill -0 "$(cat "$ENV_DATA/remoteservices.pid")" 2>/dev/null; then
  echo "Remote services stand-in already running (pid $(cat "$ENV_DATA/remoteservices.pid"))"
else
  MONO_IOMAP=all nohup mono "$ROOT/stubs/RemoteServices/bin/Debug/net48/RemoteServices.exe" --port "$REMOTE_PORT" \
    > "$ENV_DATA/remoteservices.log" 2>&1 &
  echo $! > "$ENV_DATA/remoteservices.pid"
  for _ in $(seq 50); do grep -q "127.0.0.1:$REMOTE_PORT" "$ENV_DATA/remoteservices.log" 2>/dev/null && break; sleep 0.2; done
  cat "$ENV_DATA/remoteservices.log"
  grep -q "127.0.0.1:$REMOTE_PORT" "$ENV_DATA/remoteservices.log" || { rm -f "$ENV_DATA/remoteservices.pid"; echo "Remote services stand-in did not start" >&2; exit 1; }
fi

# Registry (Mono's file-backed HKLM: /etc/mono/registry/LocalMachine, or $MONO_REGISTRY_PATH):
# HKLM\Software\Eltelix\REINI_n\General DSN, AFNINI_n\General DSN, Software\ODBC\ODBC.INI\<dsn> Server/Database
mono "$SQL_EXE" --registry "$DB_NUMBER" "$RE_DSN" "127.0.0.1,$SQL_PORT" "$RE_DB" re
mono "$SQL_EXE" --registry "$DB_NUMBER" "$EE_DSN" "127.0.0.1,$SQL_PORT" "$EE_DB" ee
mono "$SQL_EXE" --registry-value 'SOFTWARE\Eltelix\Raisers Edge\7.0' ProvisioningUrl "http://127.0.0.1:$REMOTE_PORT/WSProvisioning/Service.svc"

# EE host tables in the EE database (the FE7 stand-in's schema), found through the registry values above
MONO_IOMAP=all mono "$ROOT/stubs/Eltelix.PIA.FE7/EESetup/bin/Debug/net48/EESetup.exe" "$DB_NUMBER"

# Integrated (Windows) logins: Mono's SqlClient authenticates through GSSAPI; the NTLM mechanism
# (Debian package gss-ntlmssp) takes its credentials from the file named by NTLM_USER_FILE.
echo "WORKGROUP:$(id -un):standin" > "$ENV_DATA/ntlm_users"

# RE7 host tables in the RE7 database and, when it is empty, the try data
NTLM_USER_FILE="$ENV_DATA/ntlm_users" MONO_IOMAP=all mono "$ROOT/stubs/RE7Host/bin/Debug/net48/RE7Host.exe" --setup "$DB_NUMBER"
# People- and phone-finder stand-ins (018's PEFURL, 009's PHFURL); their accounts and people are PUT to <url>/../data
mono "$SQL_EXE" --registry-value 'SOFTWARE\Eltelix\Raisers Edge\7.0' PEFURL "http://127.0.0.1:$REMOTE_PORT/peoplefinder/peoplefinder.asmx"
mono "$SQL_EXE" --registry-value 'SOFTWARE\Eltelix\Raisers Edge\7.0' PHFURL "http://127.0.0.1:$REMOTE_PORT/phonefinder/phonefinder.asmx"

echo "For integrated logins run programs with: export NTLM_USER_FILE=$ENV_DATA/ntlm_users"
