#!/bin/sh
# Stand-in for the Windows batch file bt3.bat: ends Task Manager and Process Explorer.
pkill -x taskmgr; pkill -x procexp
exit 0
