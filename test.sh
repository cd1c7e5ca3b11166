#!/bin/sh
# Builds the three programs, the stand-ins in stubs/ and the tests into bin/, then runs the tests
# under Mono on a virtual X display, with a temporary home and registry.
set -e
cd "$(dirname "$0")"
dotnet build Programs.slnx
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
HOME=$(mktemp -d)
export HOME MONO_REGISTRY_PATH="$HOME/registry" MONO_IOMAP=all ALSA_CONFIG_PATH="$PWD/stubs/alsa/asound.conf"
cd bin
xvfb-run -a -s "-screen 0 1024x768x24" mono "$runner" Tests.exe -noshadow
