Module modExcel
End Module
