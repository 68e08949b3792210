# Sourced by test.sh and start.sh. start_standins starts the SQL Server stand-in (port 14330) over
# the data folder $1 and the catalog stand-in (port 18080), points the registry value ServerName at
# the SQL Server stand-in (Mono's registry under $1/registry), and adds their process ids to pids.
start_standins() {
  local data=$1
  mkdir -p "$data"
  export MONO_REGISTRY_PATH="$data/registry"
  dotnet stubs/SqlServerStandIn/bin/Debug/net10.0/SqlServerStandIn.dll 14330 "$data" >"$data/sql.log" 2>&1 & pids+=($!)
  python3 -m http.server --bind 127.0.0.1 18080 --directory stubs/catalog >"$data/catalog.log" 2>&1 & pids+=($!)
  csharp -e 'Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@"SOFTWARE\Qualelix Development Company\Client").SetValue("ServerName", "127.0.0.1,14330");'
  for i in $(seq 50); do grep -q "stand-in on" "$data/sql.log" 2>/dev/null && break; sleep 0.2; done
}

# Starts Xvfb on display $1 when there is no display, and waits until it accepts clients.
start_display() {
  [ -n "${DISPLAY:-}" ] && return
  export DISPLAY=:$1
  Xvfb $DISPLAY -screen 0 1280x1024x24 >/dev/null 2>&1 & pids+=($!)
  for i in $(seq 50); do [ -e /tmp/.X11-unix/X$1 ] && break; sleep 0.2; done
}
