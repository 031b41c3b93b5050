Module FileTests
    Sub Registrar()
    End Sub
End Module
