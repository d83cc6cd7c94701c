[Setup]
Title=Test
[Message]
File received and saved=Datei empfangen und gespeichert
[frmLanguage]
Language=Sprache wählen
&Cancel=&Abbrechen
