''' <summary>
''' Cliente TCP del TPV; el formulario principal sólo lo crea.
''' </summary>
Public Class TcpCliente
End Class
