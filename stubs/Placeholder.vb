' Stand-ins for what can't be had here; each file says at its top what it stands in for.
