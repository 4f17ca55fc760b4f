#!/bin/sh
# Stand-in for the Windows batch file bt6.bat, which starts the separate helper program
# "DravaNix Helper 2.2.1". The helper is not part of this project: this does nothing.
exit 0
