#!/usr/bin/env bash
# Builds, tests and starts the programs on Debian with Mono.
#   ./run.sh test       build everything and run the tests (ends with "N passed, N failed")
#   ./run.sh raldano    start RALDANO (with PostgreSQL and the SQL Server stand-in)
#   ./run.sh activator  start the licence-activation tool
set -euo pipefail
top=$(cd "$(dirname "$0")" && pwd)
state=${RALDANO_STATE:-/tmp/raldano-run}
pgport=${RALDANO_PG_PORT:-5439}
mkdir -p "$state"; chmod 755 "$state"

deps() {
    local need=()
    command -v mono >/dev/null || need+=(mono-complete)
    command -v xvfb-run >/dev/null || need+=(xvfb xauth)
    [ -x /usr/lib/postgresql/15/bin/initdb ] || need+=(postgresql postgresql-contrib)
    dpkg -s gss-ntlmssp >/dev/null 2>&1 || need+=(gss-ntlmssp)
    dpkg -s cups printer-driver-cups-pdf >/dev/null 2>&1 || need+=(cups printer-driver-cups-pdf)
    if [ ${#need[@]} -gt 0 ]; then
        apt-get update -qq
        DEBIAN_FRONTEND=noninteractive apt-get install -y -qq --no-install-recommends "${need[@]}" >/dev/null
    fi
}

build() {
    dotnet build "$top/RALDANO/src/RALDANO.vbproj" -nologo -v q
    dotnet build "$top/activator/src/activator.vbproj" -nologo -v q
    dotnet build "$top/stubs/sqlserver/sqlserver.vbproj" -nologo -v q
}

# the printer stand-in: CUPS with a default queue PDF (cups-pdf), whose prints land as PDF files in $HOME/PDF
printer() {
    pgrep -x cupsd >/dev/null || /usr/sbin/cupsd
    lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
    lpadmin -d PDF
}

# PostgreSQL (run as the postgres user, which it requires) and the SQL Server stand-in on 127.0.0.1:1433
services() {
    local bin=/usr/lib/postgresql/15/bin data="$state/pg"
    if [ ! -d "$data" ]; then
        install -d -o postgres "$data"
        runuser -u postgres -- "$bin/initdb" -D "$data" -A trust -U postgres >/dev/null
    fi
    chown -R postgres "$data"
    runuser -u postgres -- "$bin/pg_isready" -h 127.0.0.1 -p "$pgport" -q ||
        runuser -u postgres -- "$bin/pg_ctl" -D "$data" -o "-p $pgport -k $data -c listen_addresses=127.0.0.1" -l "$data/log" -w start >/dev/null
    if ! (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; then
        SQLSERVER_STANDIN_PG="Host=127.0.0.1;Port=$pgport;Username=postgres;Database=postgres" \
            nohup dotnet "$top/stubs/sqlserver/bin/Debug/net10.0/sqlserver.dll" >"$state/sqlserver.log" 2>&1 &
        echo $! >"$state/sqlserver.pid"
        for _ in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null && break; sleep 0.2; done
    fi
    echo "WORKGROUP:$(whoami):standin" >"$state/ntlm_users"
    export NTLM_USER_FILE="$state/ntlm_users" MONO_IOMAP=all LANG=en_US.UTF-8
}

config() {   # ServerConfig.txt beside the exe points the program at the stand-in; invoice\ takes its PDF exports
    printf 'ServerName=127.0.0.1\nDatabaseName=inventory\n' >"$1/ServerConfig.txt"
    mkdir -p "$1/invoice"
}

case "${1:-}" in
test)
    deps; build
    dotnet build "$top/tests/RALDANO.Tests/RALDANO.Tests.vbproj" -nologo -v q
    services; printer
    trap 'kill "$(cat "$state/sqlserver.pid" 2>/dev/null)" "$(cat "$state/xvfb.pid" 2>/dev/null)" 2>/dev/null; runuser -u postgres -- /usr/lib/postgresql/15/bin/pg_ctl -D "$state/pg" stop -m fast >/dev/null 2>&1' EXIT
    if [ -z "${DISPLAY:-}" ]; then   # a display of our own for the forms the tests open, kept up between their processes
        d=90; while [ -e "/tmp/.X$d-lock" ]; do d=$((d + 1)); done
        Xvfb ":$d" -screen 0 1280x1024x24 -ac -nolisten tcp -noreset >/dev/null 2>&1 &
        echo $! >"$state/xvfb.pid"; export DISPLAY=":$d"
        for _ in $(seq 50); do [ -e "/tmp/.X11-unix/X$d" ] && break; sleep 0.1; done
    fi
    # each test class runs in a process of its own: the program keeps its state in shared fields and
    # default form instances, as one running program does
    rc=0; passed=0; failed=0
    for cls in $(sed -n 's/^Public Class \([A-Za-z0-9_]*Tests\)$/\1/p' "$top"/tests/RALDANO.Tests/*.vb); do
        out=$(mktemp)
        mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
            "$top/tests/RALDANO.Tests/bin/Debug/net48/RALDANO.Tests.dll" -noshadow -appdomains denied -class "RALDANO.Tests.$cls" >"$out" 2>&1 || rc=1
        grep -vE '^(X11 Error| {2}(Error|Request|Resource ID|Serial|Hwnd|Control):|$)' "$out" || true
        total=$(grep -oE 'Total: [0-9]+' "$out" | tail -1 | grep -oE '[0-9]+' || echo 0)
        bad=$(grep -oE '(Failed|Errors): [0-9]+' "$out" | awk -F': ' '{ n += $2 } END { print n + 0 }')
        [ "$total" -gt 0 ] || { bad=$((bad + 1)); rc=1; }
        passed=$((passed + total - bad)); failed=$((failed + bad))
    done
    echo "$passed passed, $failed failed"
    exit "$rc" ;;
raldano)
    deps; build; services; printer
    bin="$top/RALDANO/src/bin/Debug/net48"; config "$bin"
    cd "$bin"
    if [ -n "${DISPLAY:-}" ]; then exec mono RALDANO.exe; else exec xvfb-run -a mono RALDANO.exe; fi ;;
activator)
    deps; build; services
    bin="$top/activator/src/bin/Debug/net48"; config "$bin"
    cd "$bin"
    if [ -n "${DISPLAY:-}" ]; then exec mono activator.exe; else exec xvfb-run -a mono activator.exe; fi ;;
*)
    sed -n '2,5p' "$0"; exit 2 ;;
esac
