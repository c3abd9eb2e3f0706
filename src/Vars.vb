'Programmweite Variablen, die Main und InGame gemeinsam nutzen
Module Vars
    'Versionstext für Fenstertitel und Update-Prüfung
    Public Version As String = "1.0"
    '1 = ein Spieler, 2 = zwei Spieler lokal, 3 = online vorgeben, 4 = online raten
    Public PlayerMode As Byte
    'Das zu erratende Wort
    Public VWort As String
    'Code des Online-Spiels
    Public AuthCode As String
End Module
