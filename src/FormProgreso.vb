''' <summary>
''' Declares the FormProgreso class, with no members in its body.
''' </summary>
Public Class FormProgreso


End Class
