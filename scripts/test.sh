#!/usr/bin/env bash
# Installs, builds, starts the site with its stand-ins, runs the tests against it, and stops what it started.
set -e
. "$(dirname "$0")/stack.sh"
start_all
dotnet test "$ROOT/tests/App.Tests.vbproj" -nologo
