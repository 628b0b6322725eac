''' <summary>
''' Empty form whose constructor body runs no code.
''' </summary>
Public Class Form1

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
    End Sub

End Class
