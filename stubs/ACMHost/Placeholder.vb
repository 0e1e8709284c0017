' Placeholder until the stand-in is written.
Friend Module PlaceholderACMHost
End Module
