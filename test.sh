#!/bin/bash
# Builds everything and runs all tests under Xvfb, with trayer as the tray and the stand-ins
# from stubs/ on their paths. Arguments go to the xunit console runner.
set -e
here=$(cd "$(dirname "$0")" && pwd)
"$here/build.sh"
export MONO_IOMAP=all http_proxy=http://127.0.0.1:${UPDATE_SITE_PORT:-8643}
export LD_LIBRARY_PATH=$here/stubs/native${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}
export PATH=$here/stubs/ControlPanel:$PATH
cd "$here/tests/bin/Debug/net48"
set +e
xvfb-run -a -s "-screen 0 1280x1024x24" bash -c '
  trayer --edge top --align right --widthtype pixel --width 100 --height 24 & tray=$!
  sleep 1
  mono xunit.console.exe WindowSlider.Tests.dll -noappdomain -parallel none "$@"
  status=$?
  kill $tray
  exit $status' bash "$@" | tee test-output.log
status=${PIPESTATUS[0]}
# The runner's summary as one closing line: "N passed, N failed". Mono may still fail while it
# finalizes WinForms objects at exit, after the summary: then the summary decides.
summary=$(grep -o "Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*" test-output.log | tail -1)
[ -n "$summary" ] || exit $((status ? status : 1))
read -r total errors failed skipped <<< "$(echo "$summary" | tr -cs '0-9' ' ')"
echo "$((total - errors - failed - skipped)) passed, $((errors + failed)) failed, $skipped skipped"
if [ "$status" != 0 ] && [ $((errors + failed)) = 0 ] && [ "$total" -gt 0 ]; then
  echo "(the runner exited with $status after all tests had passed)"
  status=0
fi
exit $status
