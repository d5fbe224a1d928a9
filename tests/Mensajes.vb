Imports System.Reflection

''' <summary>
''' Contesta los MsgBox que abre una acción y devuelve sus textos; los demás formularios modales
''' que se abren se pasan a alAbrir.
''' </summary>
Public Module Mensajes

    Public Function Responder(accion As Action, Optional respuesta As DialogResult = DialogResult.OK, Optional alAbrir As Action(Of Form) = Nothing) As List(Of String)
        Dim textos As New List(Of String)
        Dim vistos As New HashSet(Of Form)
        Dim reloj As New Timer With {.Interval = 200}
        AddHandler reloj.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not f.Modal OrElse Not vistos.Add(f) Then Continue For
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           textos.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                           f.DialogResult = respuesta
                                       ElseIf alAbrir IsNot Nothing Then
                                           alAbrir(f)
                                       End If
                                   Next
                               End Sub
        reloj.Start()
        Try
            accion()
        Finally
            reloj.Stop()
        End Try
        Return textos
    End Function

End Module
