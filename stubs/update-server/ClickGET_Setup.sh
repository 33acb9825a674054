#!/bin/sh
# Stand-in for ClickGET's update installer, downloaded by the AutoUpdater stand-in.
echo "ClickGET update stand-in: nothing to install."
