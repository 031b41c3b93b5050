Module EditTests
    Sub Registrar()
    End Sub
End Module
