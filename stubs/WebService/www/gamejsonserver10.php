[
  {"gameIndex": 1, "name": "Star Raiders", "processes": "raiders.exe,raiders_launcher.exe", "mode": 1, "skipPort": "80,443", "skipIP": "127.0.0.10,127.0.0.11", "proxyPort": "", "proxyIP": "", "proxyDomain": "", "pingIP": "127.0.0.1", "pingPort": "8480", "IPBlock": "", "IPs": "", "icon": "raiders.png"},
  {"gameIndex": 2, "name": "Deep Mine Expedition Under Stone", "processes": "deepmine.exe", "mode": 1, "skipPort": "", "skipIP": "", "proxyPort": "7000", "proxyIP": "127.0.0.12", "proxyDomain": "mine.game.example", "pingIP": "127.0.0.1", "pingPort": "0", "IPBlock": "", "IPs": "", "icon": "deepmine.png"},
  null,
  {"gameIndex": 3, "name": "Castle Siege: The Long Night of the Iron Crown", "processes": "siege.exe", "mode": 1, "skipPort": "", "skipIP": "", "proxyPort": "", "proxyIP": "", "proxyDomain": "", "pingIP": "127.0.0.1", "pingPort": "9", "IPBlock": "", "IPs": "", "icon": "siege.png"}
]
