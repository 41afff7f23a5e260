''' <summary>
''' The path of one particle from the blast centre.
''' </summary>
Public Class clsLine

    Public Name As String
    Public Angle As Single
    Public AngleRad As Single
    Public Length As Integer
    Public Power As Integer
    Public location As Point
    Public EndPoint As Point

    ' The end point lies Length from location along AngleRad.
    Sub Calc()
        EndPoint.X = CType(location.X + Length * Math.Cos(AngleRad), Integer)
        EndPoint.Y = CType(location.Y + Length * Math.Sin(AngleRad), Integer)
    End Sub

    Sub Draw(ByVal g As Graphics)
        g.DrawLine(Pens.Red, location, EndPoint)
    End Sub

End Class
