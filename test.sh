#!/usr/bin/env bash
# Builds the site, starts it (./site.sh start) and runs every test against it.
set -euo pipefail
cd "$(dirname "$0")"
./site.sh start
dotnet test tests
