' Placeholder until the stand-in is written.
Friend Module PlaceholderKINPROCLib
End Module
