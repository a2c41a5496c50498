# Sourced by run.sh and test.sh: builds the USER32.DLL stand-in and points the program at the
# stand-ins of this folder. It also creates the registry keys that Windows always has and Mono's
# registry (under $HOME) starts without.
stubs=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
mkdir -p "$stubs/bin"
gcc -shared -fPIC -o "$stubs/bin/libUSER32.DLL.so" "$stubs/user32.c"
export LD_LIBRARY_PATH="$stubs/bin${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export ComSpec="$stubs/cmd.sh" PATH="$stubs:$PATH" TEMP="${TEMP:-${TMPDIR:-/tmp}}"
keys="$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion"
mkdir -p "$keys/run" "$keys/themes/personalize"
