Module PrintSerialTests
    Sub Registrar()
    End Sub
End Module
