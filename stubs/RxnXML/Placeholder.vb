' Placeholder until the stand-in is written.
Friend Module PlaceholderRxnXML
End Module
