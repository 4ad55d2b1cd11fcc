' Stand-in for System.Data.OleDb off Windows: compiled into each part as linked source.
Namespace Global.System.Data.OleDb
End Namespace
