#!/bin/sh
# Builds and starts the site (run.sh), then runs the tests against it and the database.
set -e
cd "$(dirname "$0")"
sh run.sh
dotnet test tests/AppTests.vbproj
