Module ReinicioTests
    Sub Registrar()
    End Sub
    Sub Reiniciar(ByRef passou As Integer, ByRef falhou As Integer)
    End Sub
End Module
