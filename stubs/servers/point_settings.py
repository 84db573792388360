#!/usr/bin/env python3
"""Writes the address settings of local.settings (Name=value lines) into a .NET config file's
applicationSettings section for EVNEFEN.My.MySettings, so that the program calls the local stand-ins."""
import os, re, sys
from xml.sax.saxutils import escape
cfg = sys.argv[1]
here = os.path.dirname(os.path.abspath(__file__))
values = {}
for line in open(os.path.join(here, 'local.settings')):
    line = line.strip()
    if line and not line.startswith('#'):
        k, v = line.split('=', 1); values[k.strip()] = v.strip()
text = open(cfg).read() if os.path.exists(cfg) else '<?xml version="1.0" encoding="utf-8"?>\n<configuration>\n</configuration>\n'
text = re.sub(r'\s*<applicationSettings>.*?</applicationSettings>', '', text, flags=re.S)
sysasm = 'System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089'
if 'EVNEFEN.My.MySettings' not in text:
    sections = ('<sectionGroup name="applicationSettings" type="System.Configuration.ApplicationSettingsGroup, ' + sysasm +
                '"><section name="EVNEFEN.My.MySettings" type="System.Configuration.ClientSettingsSection, ' + sysasm +
                '" requirePermission="false" /></sectionGroup>')
    if '<configSections>' in text:
        text = text.replace('<configSections>', '<configSections>' + sections, 1)
    else:
        text = re.sub(r'(<configuration[^>]*>)', r'\1\n  <configSections>' + sections + '</configSections>', text, count=1)
block = '\n  <applicationSettings>\n    <EVNEFEN.My.MySettings>\n' + ''.join(
    f'      <setting name="{k}" serializeAs="String"><value>{escape(v)}</value></setting>\n' for k, v in values.items()) + \
    '    </EVNEFEN.My.MySettings>\n  </applicationSettings>\n'
text = text.replace('</configuration>', block + '</configuration>')
open(cfg, 'w').write(text)
