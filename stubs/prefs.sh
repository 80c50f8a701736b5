#!/usr/bin/env bash
# Stand-in for an installed Illustrator's prefs on the user's Windows profile. Run in the folder that
# holds Work/: it lays out the prefs as MeinForm finds them under Mono, where the drive-letter path is one
# name in the current folder: the directory 'C:\Documents and Settings\<user>\Application Data\Adobe\',
# in it the folder 'Adobe Illustrator', and beside that folder the file 'Adobe Illustrator\Workspaces\AIWSPrefs'.
set -e
adobe="C:\\Documents and Settings\\$(id -un)\\Application Data\\Adobe\\"
mkdir -p "$adobe/Adobe Illustrator"
prefs="$adobe/Adobe Illustrator\\Workspaces\\AIWSPrefs"
[ -e "$prefs" ] || [ -e "$prefs.wk" ] || echo "Illustrator workspace prefs" > "$prefs"
