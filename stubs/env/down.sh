#!/usr/bin/env bash
# Stops the stand-ins that stubs/env/up.sh started (by the pids it recorded).
ENV_DATA="${ENV_DATA:-/tmp/backend-env}"
for f in "$ENV_DATA"/*.pid; do
  [ -f "$f" ] || continue
  kill "$(cat "$f")" 2>/dev/null && echo "stopped $(basename "$f" .pid) (pid $(cat "$f"))"
  rm -f "$f"
done
