#!/bin/sh
/var/emu/emu &
