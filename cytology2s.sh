#!/usr/bin/env bash
# Starts cytology2s from bin/ (built by the README's build and test command).
set -e
here=$(cd "$(dirname "$0")" && pwd)
export PATH="$here/stubs:$PATH" MONO_IOMAP=all
# Engine 0 (IE) can't run here: a first start gets the settings resetInit makes, with the Gecko
# stand-in, and buttons of the text-input window 22 high (Mono's font draws no caption in 20);
# a saved engine 0 (the program's reset sets it) becomes 1 before every start.
init="$HOME/lorlatra/cytology2s/init.xml"
if [ ! -f "$init" ]; then
  mkdir -p "$(dirname "$init")"
  cat > "$init" <<'XML'
<?xml version="1.0"?>
<C_initial>
  <e_strPanelDirection>true</e_strPanelDirection>
  <e_strPanelAddEnter>true</e_strPanelAddEnter>
  <e_strPanelTopmost>true</e_strPanelTopmost>
  <e_strPanelButtonsize>true</e_strPanelButtonsize>
  <e_strPanelButtonsizeW>70</e_strPanelButtonsizeW>
  <e_strPanelButtonsizeH>22</e_strPanelButtonsizeH>
  <e_settingRenderEngine>1</e_settingRenderEngine>
</C_initial>
XML
fi
sed -i 's|<e_settingRenderEngine>0</e_settingRenderEngine>|<e_settingRenderEngine>1</e_settingRenderEngine>|' "$init"
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:99
  Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  sleep 1
  openbox >/dev/null 2>&1 &
fi
cd "$here/bin"
exec mono cytology2s.exe "$@"
