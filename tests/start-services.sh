#!/bin/bash
# Starts what the tests talk to, on 127.0.0.1 only: MariaDB standing in for the data server
# (tests/mariadb-setup.sh, port 43306) and stubs/LocalServices, the stand-in of the suite's web
# servers (port 48080). Safe to run again: a service already listening is left as it is.
set -e
cd "$(dirname "$0")/.."
bash tests/mariadb-setup.sh sampleuser samplepass
if ! (exec 3<>/dev/tcp/127.0.0.1/48080) 2>/dev/null; then
  dotnet build stubs/LocalServices/LocalServices.csproj -v q -nologo >/dev/null
  nohup mono stubs/LocalServices/bin/Debug/net48/LocalServices.exe 48080 sampleuser samplepass >/tmp/localservices.log 2>&1 &
  for i in $(seq 1 30); do (exec 3<>/dev/tcp/127.0.0.1/48080) 2>/dev/null && break; sleep 1; done
fi
echo "services ready"
