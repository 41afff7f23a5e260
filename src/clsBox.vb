''' <summary>
''' One small square of the structure.
''' </summary>
Public Class clsBox

    Public Name As String
    Public Square As Rectangle
    ' The power that a particle loses on reaching the box.
    Public Strength As Integer = 100

    Sub Draw(ByVal g As Graphics)
        g.FillRectangle(Brushes.Black, Square)
    End Sub

End Class
