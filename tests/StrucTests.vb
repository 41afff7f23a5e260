''' <summary>
''' Runs CheckIntersect on the default box grid with one horizontal line from x 0, then checks the
''' collision count and where the line ends.
''' </summary>
Public Class StrucTests

    ' Makes a line as cmdBlast_Click makes it and adds it to the structure.
    Private Function AddLine(ByVal lStruc As clsStruc, ByVal i_Y As Integer, ByVal i_Power As Integer) As clsLine
        Dim ofLine As New clsLine()
        ofLine.Name = "Line 1"
        ofLine.Angle = 0
        ofLine.AngleRad = Rad(ofLine.Angle)
        ofLine.Length = 2000
        ofLine.Power = i_Power
        ofLine.location = New Point(0, i_Y)
        ofLine.Calc()
        lStruc.AddItem(ofLine)
        AddLine = ofLine
    End Function

    <Fact>
    Sub LineAlongRowStopsInThirdBox()
        Dim lStruc As New clsStruc()
        ' Power 250 falls below 0 in the third box.
        Dim ofLine As clsLine = AddLine(lStruc, 25, 250)

        lStruc.CheckIntersect()

        Assert.Equal(3, lStruc.colCnt)
        ' Boxes in this row start at x 20, 60 and 100; 250 minus 100 three times is -50, so the
        ' line stops at t = 100 / 2000 = 0.05, or x 100.
        Assert.Equal(New Point(100, 25), ofLine.EndPoint)
    End Sub

    <Fact>
    Sub LineBetweenRowsMissesEveryBox()
        Dim lStruc As New clsStruc()
        Dim ofLine As clsLine = AddLine(lStruc, 45, 250)

        lStruc.CheckIntersect()

        Assert.Equal(0, lStruc.colCnt)
        ' Row 45 lies between box rows, so the end point stays where Calc put it.
        Assert.Equal(New Point(2000, 45), ofLine.EndPoint)
    End Sub

    <Fact>
    Sub ClearLinesKeepsBoxesAndNextBlastStartsAfresh()
        Dim lStruc As New clsStruc()
        Dim i_Boxes As Integer = lStruc.GetBoxes().Count
        AddLine(lStruc, 25, 250)
        lStruc.CheckIntersect()

        lStruc.ClearLines()
        Assert.Equal(0, lStruc.GetLines().Count)
        Assert.Equal(i_Boxes, lStruc.GetBoxes().Count)

        AddLine(lStruc, 25, 250)
        lStruc.CheckIntersect()
        ' CheckIntersect resets colCnt, so the count is 3 again, not 6.
        Assert.Equal(3, lStruc.colCnt)
    End Sub

End Class
