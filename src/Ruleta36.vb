''' <summary>
''' Acredita una ruleta de 36 números, que recibe los comandos sin salto de línea.
''' </summary>
Public Class Ruleta36
    Public Function AcreditarRuleta(ByVal creditos As Integer) As String
        Dim ruleta As New Slot
        ruleta.IP = Maquinas(MaquinaActual.Posicion).ip
        ruleta.Port = Maquinas(MaquinaActual.Posicion).Puerto
        Return ruleta.Accredit(creditos, False)
    End Function
End Class
