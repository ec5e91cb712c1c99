Friend Module PrintDispatcher
End Module
