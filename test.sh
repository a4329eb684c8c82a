#!/usr/bin/env bash
# On a clean checkout: installs what is missing (Debian's packages; NuGet's through the build),
# builds the six programs, the SQL Server stand-in and the tests, and runs the tests under Mono on
# a display of their own, against a stand-in that starts from a fresh testdb.
set -eu -o pipefail
cd "$(dirname "$0")"
need=
command -v mono >/dev/null || need="$need mono-complete"
command -v xvfb-run >/dev/null || need="$need xvfb xauth"
fc-list :lang=ja | grep -q . || need="$need fonts-ipafont-gothic"
[ -e /etc/gss/mech.d/mech.ntlmssp.conf ] || need="$need gss-ntlmssp"
if [ -n "$need" ]; then
  sudo=
  [ "$(id -u)" = 0 ] || sudo=sudo
  $sudo apt-get update -q
  DEBIAN_FRONTEND=noninteractive $sudo apt-get install -y -q --no-install-recommends $need
fi
dotnet build MyWinApps.slnx -nologo -v q
pkill -f SqlServerStandIn.exe && while pgrep -f SqlServerStandIn.exe >/dev/null; do sleep 0.1; done
data=$(mktemp -d)
trap 'pkill -f SqlServerStandIn.exe; rm -rf "$data"' EXIT
stubs/start-standin.sh "$data"
export NTLM_USER_FILE="$PWD/stubs/ntlm-user"
status=0
xvfb-run -a mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  tests/bin/Debug/net48/Tests.dll -parallel none | tee "$data/tests.log" || status=$?
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$data/tests.log" |
  while read -r total errors failed skipped; do
    echo "$((total - errors - failed - skipped)) passed, $((errors + failed)) failed, $skipped skipped"
  done
exit $status
