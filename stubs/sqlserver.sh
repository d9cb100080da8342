#!/usr/bin/env bash
# Stand-in for the system's SQL Server: installs MariaDB from Debian's packages when it is missing,
# starts it, creates the database welnono_fas and its user, and loads src/schema.sql.
# Running it again does no harm.
set -euo pipefail
cd "$(dirname "$0")/.."
if ! command -v mariadbd >/dev/null; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y mariadb-server
fi
if ! mariadb-admin ping >/dev/null 2>&1; then
    service mariadb start
fi
mariadb -e "CREATE DATABASE IF NOT EXISTS welnono_fas;
    CREATE USER IF NOT EXISTS 'welnono'@'localhost' IDENTIFIED BY 'welnono';
    GRANT ALL ON welnono_fas.* TO 'welnono'@'localhost';"
mariadb welnono_fas < src/schema.sql
