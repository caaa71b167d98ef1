#!/usr/bin/env bash
# Builds and starts the site (start.sh), then builds and runs every test against it. Run as root.
set -euo pipefail
cd "$(dirname "$0")"
dpkg -s chromium chromium-driver >/dev/null 2>&1 ||
    { apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y chromium chromium-driver; }
./start.sh
dotnet test tests/Tests.vbproj --nologo
