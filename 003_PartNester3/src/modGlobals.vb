Module modGlobals
End Module
