#!/bin/bash
# Compiles the help pages in this folder into HelpEn.chm with chmcmd (Debian package fp-utils).
# GetHelpPage opens HelpEn.chm for the first language and HelpTr.chm for any other; both are built
# from these pages until pages in another language exist.
set -e
cd "$(dirname "$0")"
chmcmd --verbosity 0 HelpEn.hhp
cp HelpEn.chm HelpTr.chm
