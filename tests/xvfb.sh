#!/usr/bin/env bash
# Runs the tests under xvfb-run. Now and then the Xvfb is gone when Mono connects, and every test
# fails with "Could not open display": the run is then made again, three times at most.
set -u
sortie=$(mktemp)
for essai in 1 2 3; do
    xvfb-run -a "$@" 2>&1 | tee "$sortie"
    resultat=${PIPESTATUS[0]}
    grep -q "Could not open display" "$sortie" || break
done
rm -f "$sortie"
exit "$resultat"
