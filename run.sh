#!/usr/bin/env bash
# ./run.sh test [xunit options] - builds and runs the tests against the database fa_test, or the one
#                                 FA_TEST_DB names (created anew from db/)
# ./run.sh start - creates the database fa from db/ when it is missing, builds and starts the program
set -euo pipefail
cd "$(dirname "$0")"
MODE="${1:-test}"

if ! mysqladmin ping --silent 2>/dev/null; then
  (service mariadb start || (mysqld_safe >/dev/null 2>&1 &)) >/dev/null 2>&1 || true
  for i in $(seq 1 30); do mysqladmin ping --silent 2>/dev/null && break; sleep 1; done
fi
mysql -e "CREATE USER IF NOT EXISTS 'fa'@'localhost' IDENTIFIED BY 'fa'; GRANT ALL ON fa.* TO 'fa'@'localhost'; GRANT ALL ON \`fa\_%\`.* TO 'fa'@'localhost';"

load_db() { # $1 database
  mysql -e "DROP DATABASE IF EXISTS $1; CREATE DATABASE $1 CHARACTER SET utf8mb4"
  for f in db/*.sql; do mysql "$1" < "$f"; done
}
mkdir -p /tmp/fa_img

dotnet build FixedAsset.sln -c Release -nologo -v q
export MONO_IOMAP=all
# Without a display the program runs on a virtual one.
X=()
[ -n "${DISPLAY:-}" ] || X=(xvfb-run -a -s "-screen 0 1280x1024x24")

if [ "$MODE" = start ]; then
  mysql -e "USE fa" 2>/dev/null || load_db fa
  exec "${X[@]}" mono Main/bin/Release/Main.exe
else
  export FA_TEST_DB="${FA_TEST_DB:-fa_test}"
  load_db "$FA_TEST_DB"
  PKGS="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')"
  set +e
  # A home of its own, so the file dialogs start from Mono's defaults, not a folder remembered from before.
  HOME="$(mktemp -d)" "${X[@]}" mono "$PKGS/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Release/tests.dll -parallel none "${@:2}" | tee /tmp/fa_tests.log
  RC=${PIPESTATUS[0]}
  # The plain closing line: N passed, N failed.
  sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' /tmp/fa_tests.log | tail -1 |
    awk '{ print $1 - $2 - $3 - $4 " passed, " $2 + $3 " failed, " $4 " skipped" }'
  exit $RC
fi
