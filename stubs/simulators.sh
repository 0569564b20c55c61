#!/usr/bin/env bash
# Stand-in for the flight simulators FSX and ESP, host programs that can't be had here.
# It lays out, where Mono looks, what the installer reads of an installed simulator: the user's
# fsx.CFG / esp.CFG (ApplicationData), the common Scenery.CFG with a [General] section and three
# default areas (CommonApplicationData), the registry value AppPath in Mono's machine registry
# and the AppPath folder itself, where "@fs" files go.
# Usage: simulators.sh FSX|ESP|both|none
# A simulator not named loses its fsx.CFG / esp.CFG, so the installer no longer finds it; an
# existing Scenery.CFG is kept, with the areas that installs added to it.
set -eu
config=${XDG_CONFIG_HOME:-$HOME/.config}/Microsoft
common=/usr/share/Microsoft
registry=${MONO_REGISTRY_PATH:-/etc/mono/registry}/LocalMachine/software/microsoft
apps=${SIMULATORS_HOME:-$HOME/simulators}

lay_out() { # folder, user cfg file, registry key
  mkdir -p "$config/$1" "$common/$1" "$registry/$3" "$apps/$1/Scenery"
  printf '[Main]\r\nUser Objects=Airplane\r\n' > "$config/$1/$2"
  [ -f "$common/$1/Scenery.CFG" ] || sed 's/$/\r/' > "$common/$1/Scenery.CFG" <<CFG
[General]
Title=$1 World Scenery
Description=$1 Scenery Data
Clean_on_Exit=TRUE

[Area.001]
Title=Default Terrain
Local=Scenery\World
Remote=
Active=TRUE
Required=TRUE
Layer=1

[Area.002]
Title=Default Scenery
Local=Scenery\BASE
Remote=
Active=TRUE
Required=TRUE
Layer=2

[Area.003]
Title=Addon Scenery
Local=Addon Scenery
Remote=
Active=TRUE
Required=FALSE
Layer=3
CFG
  printf '<values>\n<value name="AppPath"\ntype="string">%s</value>\n</values>\n' "$apps/$1" > "$registry/$3/values.xml"
}

rm -f "$config/FSX/fsx.CFG" "$config/ESP/esp.CFG"
case "${1:-both}" in
  FSX|both) lay_out FSX fsx.CFG "microsoft games/flight simulator/10.0" ;;
esac
case "${1:-both}" in
  ESP|both) lay_out ESP esp.CFG "microsoft esp/1.0" ;;
  FSX|none) ;;
  *) echo "usage: $0 FSX|ESP|both|none" >&2; exit 2 ;;
esac
