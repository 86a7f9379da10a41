#!/usr/bin/env bash
# Builds KeyRank, FreeBaiduKey and their tests, then runs the tests under Mono. Needs the engines
# stand-in listening on 127.0.0.1:8118 and an X display (see README).
set -u
cd "$(dirname "$0")"
dotnet build KeyRank/tests -v q -nologo || exit 1
dotnet build FreeBaiduKey/tests -v q -nologo || exit 1
export http_proxy=http://127.0.0.1:8118 MONO_IOMAP=all
status=0
mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" \
  KeyRank/tests/bin/Debug/net48/KeyRank.Tests.dll -parallel none || status=1
# The program's tests run with the runner copied beside the program (see FreeBaiduKey.Tests.vbproj).
(cd FreeBaiduKey/tests/bin/Debug/net48 && mono xunit.console.exe FreeBaiduKey.Tests.dll -parallel none -noappdomain) || status=1
exit $status
