#!/bin/sh
# Stand-in for the Windows batch file bt7.bat, which stops the separate helper program before
# DravaNix closes. The helper is not part of this project: this does nothing.
exit 0
