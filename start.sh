#!/bin/bash
# Starts WindowSlider with its stand-ins from stubs/ on the current display ($DISPLAY).
set -e
here=$(cd "$(dirname "$0")" && pwd)
"$here/build.sh"
port=${UPDATE_SITE_PORT:-8642}
mono "$here/stubs/UpdateSite/bin/Debug/net48/UpdateSite.exe" "$here/stubs/UpdateSite/site" "$port" &
site=$!
trap 'kill $site' EXIT
# Windows always has the Run key that the startup menu item opens; Mono's registry lacks it.
mkdir -p "$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run"
export MONO_IOMAP=all http_proxy=http://127.0.0.1:$port
export LD_LIBRARY_PATH=$here/stubs/native${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}
export PATH=$here/stubs/ControlPanel:$PATH
export JOYSTICK_STATE=${JOYSTICK_STATE:-/tmp/windowslider-joystick}
mono "$here/src/bin/Debug/net48/WindowSlider.exe"
