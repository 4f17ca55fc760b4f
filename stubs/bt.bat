#!/bin/sh
# Stand-in for the Windows batch file bt.bat: ends the web browsers that runningform looks for.
pkill -x chrome; pkill -x iexplore; pkill -x safari; pkill -x opera; pkill -x firefox
exit 0
