#!/usr/bin/env bash
# Builds the chat-bridge stand-in as the two jars the program runs and places them where it looks for them:
# <exe folder>/yahoojarfile/YahooMessage.jar and <exe folder>/facebook/FacebookMessage.jar, for each folder given.
set -e
here=$(cd "$(dirname "$0")" && pwd)
out=$(mktemp -d)
javac -d "$out" "$here/ChatBridge.java"
for dir in "$@"; do
  mkdir -p "$dir/yahoojarfile" "$dir/facebook"
  rm -f "$dir"/yahoojarfile/{sent,inbox}.txt "$dir"/facebook/{sent,inbox}.txt
  jar cfe "$dir/yahoojarfile/YahooMessage.jar" ChatBridge -C "$out" ChatBridge.class
  jar cfe "$dir/facebook/FacebookMessage.jar" ChatBridge -C "$out" ChatBridge.class
done
rm -rf "$out"
