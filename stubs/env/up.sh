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
# 002 finds the AppFx (NonprofitCentral) stand-in through NPCURL
mono "$SQL_EXE" --registry-value 'Software\Eltelix\Raisers Edge\7.0' NPCURL "http://127.0.0.1:$REMOTE_PORT/appfx/AppFxWebService.asmx"
# The mobile plug-in (011) finds the provisioning service under its own value name
mono "$SQL_EXE" --registry-value 'SOFTWARE\Eltelix\Raisers Edge\7.0' MobileProvisioningUrl "http://127.0.0.1:$REMOTE_PORT/WSProvisioning/Service.svc"
# 003's wealth service (GarveRix stand-in in the remote services): HKLM\Software\Eltelix\Raisers Edge\7.0 WPURL
mono "$SQL_EXE" --registry-value 'Software\Eltelix\Raisers Edge\7.0' WPURL "http://127.0.0.1:$REMOTE_PORT/des/lookup.asmx"
# People- and phone-finder stand-ins (018's PEFURL, 009's PHFURL); their accounts and people are PUT to <url>/../data
mono "$SQL_EXE" --registry-value 'SOFTWARE\Eltelix\Raisers Edge\7.0' PEFURL "http://127.0.0.1:$REMOTE_PORT/peoplefinder/peoplefinder.asmx"
mono "$SQL_EXE" --registry-value 'SOFTWARE\Eltelix\Raisers Edge\7.0' PHFURL "http://127.0.0.1:$REMOTE_PORT/phonefinder/phonefinder.asmx"

echo "For integrated logins run programs with: export NTLM_USER_FILE=$ENV_DATA/ntlm_users"

# EE host folder (the example shell's): 022 (the plug-in updater) reads the host's SystemPath from the key its frmMain names, and
# runs regasm from the runtime's folder: the regasm stand-in goes there.
EE_HOST_KEY=$(grep -o 'APP_TO_UPDATE_REGISTRY_KEY_EE As String = "[^"]*"' "$ROOT/022_EltelixWebServicesPluginUpdaterE/src/frmMain.vb" | cut -d'"' -f2)
mono "$SQL_EXE" --registry-value "SOFTWARE\\Wow6432Node$EE_HOST_KEY" SystemPath "$ROOT/stubs/EEShell/bin/Debug/net48"
mono "$ROOT/stubs/RegAsm/bin/Debug/net48/regasm.exe" --install
# EE shell (stubs/EEShell): the .NET Framework 4 key the EE plug-in checks (Mono is the framework here) and,
# in an empty EE database, the try data (users Supervisor, with supervisor rights, and User1)
mono "$SQL_EXE" --registry-value 'SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full' Install 1
MONO_IOMAP=all mono "$ROOT/stubs/EEShell/bin/Debug/net48/FE7Shell.exe" --setup "$DB_NUMBER"
# The shell's native executable FE7Shell (stubs/EEShell/FE7Shell.c, which starts FE7Shell.exe under Mono):
# 022 finds the shell by that process name and starts it again from its image path, which for
# "mono FE7Shell.exe" would be the runtime.
cc -O2 -o "$ROOT/stubs/EEShell/bin/Debug/net48/FE7Shell" "$ROOT/stubs/EEShell/FE7Shell.c" && echo "EE shell: $ROOT/stubs/EEShell/bin/Debug/net48/FE7Shell"
# 030 (data services): its SFTP server, Debian's sshd on 127.0.0.1:$SFTP_PORT with its own
# configuration and host key in $ENV_DATA/sshd and a user of its own (dessftp, password
# $SFTP_PASSWORD, files in $ENV_DATA/sftp); DESFTPURL and DESFTPDIRECTORY point at it (needs root).
# Then the console's install files go into the host's folders (as its installer puts them).
SFTP_PORT="${SFTP_PORT:-2222}"; SFTP_PASSWORD="${SFTP_PASSWORD:-des-sftp}"
if [ -x /usr/sbin/sshd ] && [ "$(id -u)" = 0 ]; then
  id dessftp >/dev/null 2>&1 || useradd --system --no-create-home --shell /usr/sbin/nologin dessftp
  echo "dessftp:$SFTP_PASSWORD" | chpasswd
  mkdir -p "$ENV_DATA/sshd" "$ENV_DATA/sftp" /run/sshd && chown dessftp "$ENV_DATA/sftp"
  [ -f "$ENV_DATA/sshd/host_key" ] || ssh-keygen -q -t ed25519 -N '' -f "$ENV_DATA/sshd/host_key"
  printf '%s\n' "Port $SFTP_PORT" "ListenAddress 127.0.0.1" "HostKey $ENV_DATA/sshd/host_key" "PidFile $ENV_DATA/sshd.pid" \
    "UsePAM yes" "PasswordAuthentication yes" "KbdInteractiveAuthentication no" "PubkeyAuthentication no" \
    "AllowUsers dessftp" "StrictModes no" "Subsystem sftp internal-sftp" "ForceCommand internal-sftp" > "$ENV_DATA/sshd/sshd_config"
  if [ -f "$ENV_DATA/sshd.pid" ] && kill -0 "$(cat "$ENV_DATA/sshd.pid")" 2>/dev/null; then
    echo "SFTP server already running (pid $(cat "$ENV_DATA/sshd.pid"))"
  else
    /usr/sbin/sshd -f "$ENV_DATA/sshd/sshd_config" -E "$ENV_DATA/sshd.log" && echo "SFTP server on 127.0.0.1:$SFTP_PORT (user dessftp)"
  fi
  mono "$SQL_EXE" --registry-value 'SOFTWARE\Eltelix\Raisers Edge\7.0' DESFTPURL "sftp://127.0.0.1:$SFTP_PORT"
  mono "$SQL_EXE" --registry-value 'SOFTWARE\Eltelix\Raisers Edge\7.0' DESFTPDIRECTORY "$ENV_DATA/sftp"
else
  echo "SFTP server for 030 not started (needs root and openssh-server)" >&2
fi
DES_INSTALL="$ROOT/030_DES/src/bin/Debug/net48/install"; RE7_ROOT=/usr/share/RE7
for d in 7x Shared Docs Extras; do
  mkdir -p "$RE7_ROOT/$d/deshtml/css" && cp "$DES_INSTALL"/*.htm "$RE7_ROOT/$d/deshtml/" && cp "$DES_INSTALL/des.css" "$RE7_ROOT/$d/deshtml/css/"
done
for d in "$RE7_ROOT" "$RE7_ROOT/Shared"; do mkdir -p "$d/images" && cp "$DES_INSTALL/MailCenter_Pre-Process.jpg" "$d/images/"; done
for d in 7x Shared; do mkdir -p "$RE7_ROOT/$d/desHtml/img" && cp "$DES_INSTALL/des_main.jpg" "$RE7_ROOT/$d/desHtml/img/"; done
