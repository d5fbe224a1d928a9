Imports RALLALIX.My

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class TestsTPV

    Public Sub New()
        Configurar()
    End Sub

    <Fact>
    Public Sub MaquinaConCajaCerradaAvisa()
        MySettings.Default.CajaAbierta = False
        FormularioTpv = New FormTPV
        Dim botones As New ButtonsArray(New Form)
        ' ClickHandler is called directly on the first button of a ButtonsArray built over a
        ' throwaway form. The closed-box warning is thus reached without showing the TPV.
        Dim textos = Responder(Sub() botones.ClickHandler(botones(0), EventArgs.Empty))
        Assert.Equal({"La caja está cerrada."}, textos)
    End Sub

End Class
