# Stand-ins of stubs/ for this shell (source it: ". stubs/env.sh"). Builds the native device library
# and the compiler stand-in, writes the registry values that the driver and the compilers read
# (Mono keeps the registry in files) and exports what Mono needs to find the library.
export STUBS="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
gcc -shared -fPIC -O2 -fvisibility=hidden -o "$STUBS/alrevia/libalrevia64.so" "$STUBS"/alrevia/*.c || return 1
export LD_LIBRARY_PATH="$STUBS/alrevia${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export MONO_IOMAP=all

# registry_key HIVE_FOLDER KEY NAME=VALUE...
registry_key() {
  local dir="$1/$(echo "$2" | tr 'A-Z\\' 'a-z/')"
  mkdir -p "$dir" || return 1
  shift 2
  { echo "<values>"
    for v in "$@"; do printf '<value name="%s"\ntype="string">%s</value>\n' "${v%%=*}" "${v#*=}"; done
    echo "</values>"; } > "$dir/values.xml"
}
for hive in "$HOME/.mono/registry/CurrentUser" /etc/mono/registry/LocalMachine; do
  registry_key "$hive" 'Software\Pelrolin Meßtechnik GmbH\AlreVia\Directory' "BTL=$STUBS/btl" "INCLUDE=$STUBS/adbasic/include" "LIB=$STUBS/adbasic/lib"
  registry_key "$hive" 'Software\Pelrolin Meßtechnik GmbH\AlreVia\TiCo\Directory' "INCLUDE=$STUBS/adbasic/include" "LIB=$STUBS/adbasic/lib"
done
registry_key /etc/mono/registry/LocalMachine 'Software\Pelrolin Meßtechnik GmbH\AlreVia' "Debug_Errors=$STUBS/Debug_Errors.xml"
