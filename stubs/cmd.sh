#!/bin/bash
# Stand-in for the Windows command interpreter that %ComSpec% names. It carries out a `/c` line:
# commands joined by &, echo with a > redirection, the ^ escape, %NAME% from the environment and
# other programs found on PATH. Mono hands the line over split like a POSIX shell, so its quotes
# and backslashes are gone: where a %NAME% that names a folder runs straight into a file name
# (%TEMP%\_.vbs arrives as %TEMP%_.vbs), the two are joined with a /.
[ "$1" = /c ] || exit 0
shift
set -f
line=$* expanded=
while [[ $line =~ %([A-Za-z_][A-Za-z0-9_]*)% ]]; do
    value=${!BASH_REMATCH[1]}
    rest=${line#*"${BASH_REMATCH[0]}"}
    [[ -d $value && $rest == [[:alnum:]_.]* ]] && value+=/
    expanded+=${line%%"${BASH_REMATCH[0]}"*}$value
    line=$rest
done
line=$expanded$line

# Runs one command; its output goes to $target where a > named one.
run() (
    read -r program arguments <<< "$command"
    read -r target <<< "$target"
    [ -z "$target" ] || exec > "$target"
    case ${program,,} in
        "") ;;
        echo) printf '%s\r\n' "$arguments" ;;
        *) "$program" $arguments ;;
    esac
)

command= target= redirected=
for ((i = 0; i < ${#line}; i++)); do
    c=${line:i:1}
    if [ "$c" = ^ ]; then
        ((i++))
        c=${line:i:1}
    elif [ "$c" = '&' ]; then
        run
        command= target= redirected=
        continue
    elif [ "$c" = '>' ]; then
        redirected=1
        continue
    fi
    if [ -n "$redirected" ]; then target+=$c; else command+=$c; fi
done
run
