# Environment for running the programs and tests here (source it: . .ci/env.sh).
# The code builds its settings paths from these Windows variables with backslashes; MONO_IOMAP=all
# lets Mono find them. Everything lands under .run/ in the checkout.
ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
export RUN_DIR=${RUN_DIR:-$ROOT/.run}
export COMMONPROGRAMFILES=$RUN_DIR/CommonFiles
export APPDATA=$RUN_DIR/AppData
export ALLUSERSPROFILE=$RUN_DIR/AllUsers
export TEMP=$RUN_DIR/Temp
export MONO_IOMAP=all
export MONO_EVENTLOG_TYPE=local:$RUN_DIR/EventLog
export DISPLAY=${DISPLAY:-:99}
# Mono's file dialogs open on the desktop folder and stop on one that does not exist.
export XDG_DESKTOP_DIR=$RUN_DIR/Desktop
# Mono's X input method crashed on Enter in a multi-line text box (SIGSEGV in Xutf8LookupString): it is not used.
export MONO_WINFORMS_XIM_STYLE=disabled
# The local SMTP/FTP/SFTP/printer servers (stubs/servers/start.sh) keep what they receive here, machine-wide.
export SERVERS_DIR=${SERVERS_DIR:-/var/tmp/reportmanager-servers}
# unixODBC's driver list and system DSNs (odbcinst.ini, odbc.ini; written by stubs/odbc/setup.sh) are the checkout's own.
export ODBCSYSINI=$RUN_DIR/odbc
mkdir -p "$COMMONPROGRAMFILES" "$APPDATA" "$ALLUSERSPROFILE" "$TEMP" "$RUN_DIR/EventLog" "$RUN_DIR/sql" "$XDG_DESKTOP_DIR" "$ODBCSYSINI"
