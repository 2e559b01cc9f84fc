#!/bin/bash
# Builds every project and runs every test under Xvfb, with the test name server of
# stubs/dnsmasq/dnsmasq.conf answering on 127.0.0.1 port 53 while they run.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build VerifyNet.sln
dnsmasq --conf-file=stubs/dnsmasq/dnsmasq.conf --keep-in-foreground --pid-file= &
nameserver=$!
trap 'kill $nameserver 2>/dev/null || true' EXIT
sleep 1
MONO_IOMAP=all xvfb-run -a dotnet test VerifyNet.sln --no-build
