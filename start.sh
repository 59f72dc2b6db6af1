#!/usr/bin/env bash
# Starts one program with its stand-ins:
#   ./start.sh uploader   the Bulk Uploader, through the host example, with the SQL Server stand-in
#   ./start.sh chart      the Organisational Chart
# The host database (HRAPI_DATABASE, default ./hrapi.db) is created from stubs/hrapi.sql when missing.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build HRSuite.slnx -v q -nologo
export HRAPI_DATABASE="${HRAPI_DATABASE:-$PWD/hrapi.db}" HRAPI_LOG="${HRAPI_LOG:-$PWD/hrapi.log}"
case "${1:-}" in
  uploader)
    export HRAPI_SQLSERVER_PORT="${HRAPI_SQLSERVER_PORT:-14330}"
    export HRAPI_SQLSERVER="Server=127.0.0.1,$HRAPI_SQLSERVER_PORT;Database=HR;User Id=hr;Password=hr;Encrypt=false"
    mono stubs/SqlServerStandIn/bin/Debug/net48/SqlServerStandIn.exe & server=$!
    trap 'kill $server' EXIT
    mono stubs/HostExample/bin/Debug/net48/HostExample.exe ;;
  chart)
    mono 002_OrganisationalChart/src/bin/Debug/net48/OrganisationalChart.exe ;;
  *)
    echo "usage: ./start.sh uploader|chart" >&2; exit 2 ;;
esac
