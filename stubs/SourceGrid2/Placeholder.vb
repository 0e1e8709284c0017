' Placeholder until the stand-in is written.
Friend Module PlaceholderSourceGrid2
End Module
