' Makes the ListView's protected DoubleBuffered property switchable through two public methods.
Imports System.Windows.Forms

Public Class ListViewDoubleBuffered
    Inherits ListView
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub DoubleBufferedTrue()
        Me.DoubleBuffered = True
    End Sub
    Public Sub DoubleBufferedFalse()
        Me.DoubleBuffered = False
    End Sub
End Class
