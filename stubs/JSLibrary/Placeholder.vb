' Stand-in placeholder: replaced by the stand-in's own files.
Friend Module PlaceholderJSLibrary
End Module
