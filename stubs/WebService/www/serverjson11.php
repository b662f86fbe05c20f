[
  {"id": 11, "serverName": "Frankfurt", "serverIP": "127.0.0.2", "serverPort": 1080, "serverMode": 1, "serverRegion": "EU", "flag": "de", "sortIndex": 2},
  {"id": 12, "serverName": "Amsterdam", "serverIP": "127.0.0.3", "serverPort": 1081, "serverMode": 1, "serverRegion": "EU", "flag": "nl", "sortIndex": 1},
  null,
  {"id": 13, "serverName": "Zurich", "serverIP": "127.0.0.4", "serverPort": 1082, "serverMode": 1, "serverRegion": "EU", "flag": "ch", "sortIndex": 3}
]
