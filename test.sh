#!/usr/bin/env bash
# Installs what the project needs, builds it, starts the site with the seed data (start.sh) and runs
# the tests against it.
set -euo pipefail
cd "$(dirname "$0")"
EXTRA_PACKAGES="chromium chromium-driver" ./start.sh
dotnet test tests/DoctorLeave.Tests.vbproj -nologo
