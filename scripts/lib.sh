#!/bin/bash
# Shared by scripts/test and scripts/start: installs what is missing and starts the services.
set -e
ROOT="$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)"
PACKAGES="mono-complete libmono-system-windows-forms-datavisualization4.0a-cil libgdiplus mariadb-server xvfb xauth cups printer-driver-cups-pdf xdotool imagemagick poppler-utils"
export MONO_IOMAP=all
export DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1

install_missing() {
    local missing=""
    for p in $PACKAGES; do
        dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"
    done
    if [ -n "$missing" ]; then
        echo "installing:$missing"
        apt-get update -q >/dev/null
        DEBIAN_FRONTEND=noninteractive apt-get install -y -q $missing >/dev/null
    fi
}

# start_db DATADIR PORT: a MariaDB server of its own on 127.0.0.1:PORT; the schema is loaded into a new one.
start_db() {
    local dir="$1" port="$2" sock="$1/mysqld.sock" fresh=""
    if [ ! -d "$dir/mysql" ]; then
        mkdir -p "$dir"
        mariadb-install-db --user=root --datadir="$dir" --lower-case-table-names=1 >/dev/null 2>&1 ||
            mariadb-install-db --user=root --datadir="$dir" >/dev/null
        fresh=1
    fi
    if ! mariadb-admin --socket="$sock" -uroot ping >/dev/null 2>&1; then
        mariadbd --user=root --datadir="$dir" --socket="$sock" --port="$port" --bind-address=127.0.0.1 \
            --lower-case-table-names=1 --pid-file="$dir/mysqld.pid" --log-error="$dir/error.log" &
        for _ in $(seq 60); do
            mariadb-admin --socket="$sock" -uroot ping >/dev/null 2>&1 && break
            sleep 1
        done
    fi
    if [ -n "$fresh" ]; then
        mariadb --socket="$sock" -uroot < "$ROOT/db/schema.sql"
    fi
}

stop_db() {
    mariadb-admin --socket="$1/mysqld.sock" -uroot shutdown >/dev/null 2>&1 || true
}

# CUPS with a printer "PDF" that writes each job as a PDF file (into ~/PDF).
start_cups() {
    if ! lpstat -r 2>/dev/null | grep -q "is running"; then
        (cupsd >/dev/null 2>&1 || /usr/sbin/cupsd) || true
        for _ in $(seq 20); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.5; done
    fi
    if ! lpstat -p PDF >/dev/null 2>&1; then
        lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E
    fi
    lpadmin -d PDF
}

# The mail and SMS stand-in (stubs/MailSms): mails and messages land in the folder given.
start_mailsms() {
    build stubs/MailSms/MailSms.vbproj
    if ! (exec 3<>/dev/tcp/127.0.0.1/8025) 2>/dev/null; then
        mkdir -p "$1"
        mono "$ROOT/stubs/MailSms/bin/Debug/net48/MailSms.exe" "$1" >/dev/null 2>&1 &
    fi
}

build() {
    dotnet build "$ROOT/$1" -nologo -v q -clp:ErrorsOnly
}
