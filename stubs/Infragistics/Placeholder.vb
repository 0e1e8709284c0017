' Placeholder until the stand-in is written.
Friend Module PlaceholderInfragistics
End Module
