' Placeholder until the stand-in is written.
Friend Module PlaceholderADODB
End Module
