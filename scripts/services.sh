# Starts and stops the outside-services stand-in (stubs/services) on 127.0.0.1:PORT.
services_start() {
  local port=$1
  dotnet build "$ROOT/stubs/services/Services.csproj" -v q -nologo >/tmp/services_build_$port.log 2>&1 || { cat /tmp/services_build_$port.log | grep error; return 1; }
  dotnet "$ROOT/stubs/services/bin/Debug/net10.0/Services.dll" --urls "http://127.0.0.1:$port" >/tmp/services_$port.log 2>&1 &
  SERVICES_PID=$!
  for i in $(seq 1 40); do curl -sf "http://127.0.0.1:$port/" >/dev/null 2>&1 && return 0; sleep 0.5; done
  echo "the services stand-in does not start:"; tail -5 /tmp/services_$port.log; return 1
}
services_stop() { [ -n "${SERVICES_PID:-}" ] && kill "$SERVICES_PID" 2>/dev/null; true; }
