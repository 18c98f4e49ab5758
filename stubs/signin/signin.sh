#!/bin/sh
# Stand-in for the vendor's sign-in, which can't be reached here (Mono's WebBrowser has no engine):
# does to the settings what a successful sign-in does (userSignedIn = True, then every setting
# saved). It writes the user.config that Mono reads for "TorneRex IDE.exe" in the folder given,
# every other setting at its default from src/My Project/Settings.settings.
#   usage: sh stubs/signin/signin.sh src/bin/Debug
set -e
url=$(printf 'file://%s/TorneRex IDE.exe' "$(realpath -m "$1")" | sed 's/ /%20/g')
dir="${XDG_DATA_HOME:-$HOME/.local/share}/TorneRex IDE/TorneRex IDE.exe_Url_$(printf %s "$url" | sha1sum | cut -c1-40)"
mkdir -p "$dir"
setting() { printf '  <setting name="%s" serializeAs="%s">\n    <value>%s</value>\n  </setting>\n' "$1" "${3:-String}" "$2"; }
group='System.Configuration.UserSettingsGroup, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089'
section='System.Configuration.ClientSettingsSection, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089'
{
  printf '<?xml version="1.0" encoding="utf-8"?>\n<configuration>\n  <configSections>\n'
  printf '    <sectionGroup name="userSettings" type="%s">\n' "$group"
  printf '      <section name="NorneZo.My.MySettings" type="%s" requirePermission="false" />\n' "$section"
  printf '    </sectionGroup>\n  </configSections>\n  <userSettings><NorneZo.My.MySettings>\n'
  setting defaultFont "Courier New, 9.75pt"
  setting showDocView True
  setting showDropDown True
  setting showCodeFolding True
  setting checkForUpdates True
  setting userSignedIn True
  setting isFileAssociated False
  setting wordWrap False
  setting openFile ""
  setting COMport COM0
  setting recentFiles '<ArrayOfString xmlns:xsd="http://www.w3.org/2001/XMLSchema" xmlns:xsi="http://www.w3.org/2001/XMLSchema-instance" />' Xml
  printf '</NorneZo.My.MySettings></userSettings>\n</configuration>\n'
} > "$dir/user.config"
echo "Signed in: $dir/user.config"
