''' <summary>
''' Identifica una venta por su caja y su número de venta.
''' </summary>
Public Class ClaseVenta
    Public IdCaja As Integer
    Public IdVenta As Integer
End Class
