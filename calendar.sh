#!/usr/bin/env bash
# Builds Calendar Qualalin, installs its card data to /Program Files/Qualalin_calendar (files already
# there, such as the plans in data/, are kept) and starts it under Mono. "calendar.sh test" builds and
# runs the tests instead; both need a display (DISPLAY set, or under xvfb-run).
set -e
cd "$(dirname "$0")"
dest="/Program Files/Qualalin_calendar"
mkdir -p "$dest/data"
cp -rn Qualalin_calendar/. "$dest/"
export MONO_IOMAP=all
if [ "$1" = test ]; then exec dotnet test tests/CalendarQualalin.Tests; fi
dotnet build src/CalendarQualalin.vbproj -o build
exec mono build/CalendarQualalin.exe
