' Stand-in placeholder: replaced by the stand-in's own files.
Friend Module PlaceholderSqlServer
End Module
