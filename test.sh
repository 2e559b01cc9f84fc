#!/bin/bash
# Builds every project and runs every test.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build VerifyNet.sln
dotnet test VerifyNet.sln --no-build
