#!/usr/bin/env bash
# Sample data: a stand-in for the files that the acquisition program writes on a real site. In the
# folder given it makes aceview.ini (last year and this year), feelAnalysis.mdb with this year's
# rows of sample-exposures.csv and feelAnalysis_<last year>.mdb with last year's (first field: years
# back), as SQLite files from src/schema.sql; each only where it is absent. Needs sqlite3.
set -e
here=$(cd "$(dirname "$0")" && pwd)
cd "$1"
this=$(date +%Y)
[ -e aceview.ini ] || printf '[ANALYSIS]\nCNT=2\nY1=%s\nY2=%s\n' $((this - 1)) "$this" > aceview.ini
printf '%s\n' Kim Lee Park > operators.tmp
printf '%s\n' Positioning Motion Exposure Artifact Collimation "Grid Line" "Foreign Object" \
    "Wrong Patient" Other > reasons.tmp
for back in 0 1; do
    db=feelAnalysis.mdb
    [ "$back" = 0 ] || db=feelAnalysis_$((this - back)).mdb
    [ -e "$db" ] && continue
    awk -F, -v OFS=, -v back=$back -v year=$((this - back)) \
        '$1 == back { $4 = year "-" $4; print }' "$here/sample-exposures.csv" | cut -d, -f2- > exposures.tmp
    sqlite3 -csv "$db" ".read '$here/../src/schema.sql'" ".import exposures.tmp ExpTable" \
        ".import operators.tmp OpTable" ".import reasons.tmp ReTable"
done
rm -f exposures.tmp operators.tmp reasons.tmp
