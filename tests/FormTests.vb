''' <summary>
''' Drives Form1 through a subclass that exposes its mouse-down and paint handlers and, by
''' reflection, its private structure. The tests check the setting labels, the lines the Blast
''' button leaves in the structure, and pixels of a paint done into a bitmap.
''' </summary>
Public Class FormTests

    ' Form1 as the program makes it, with its mouse, paint and structure open to the tests.
    Private Class TestForm
        Inherits Form1

        Sub ClickAt(ByVal i_X As Integer, ByVal i_Y As Integer)
            ' Calls the handler directly with a left-button press, so no window message or real
            ' mouse is needed.
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, i_X, i_Y, 0))
        End Sub

        Function Painted() As Bitmap
            Dim i_Bitmap As New Bitmap(ClientSize.Width, ClientSize.Height)
            Using g As Graphics = Graphics.FromImage(i_Bitmap)
                g.Clear(Color.White)
                ' The bitmap is cleared to white first, so any pixel the form's paint leaves
                ' untouched reads as White.
                OnPaint(New PaintEventArgs(g, ClientRectangle))
            End Using
            Painted = i_Bitmap
        End Function

        Function Struc() As clsStruc
            ' The field is looked up on Form1, not on this subclass, because reflection does not
            ' return a base type's private fields from a derived type.
            Struc = CType(GetType(Form1).GetField("lStruc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Me), clsStruc)
        End Function
    End Class

    Private Function IsColor(ByVal i_Pixel As Color, ByVal i_Color As Color) As Boolean
        IsColor = i_Pixel.ToArgb() = i_Color.ToArgb()
    End Function

    <Fact>
    Sub StartShowsSettingsAndBoxes()
        Using ofForm As New TestForm()
            ofForm.Show()

            Assert.Equal("Particles count: 200", ofForm.lblPartCount.Text)
            Assert.Equal("Particles power: 1000", ofForm.lblPartPower.Text)
            Assert.Equal("Blast Pos: random ", ofForm.lblBlastPos.Text)
            ' Pixel (25, 25) lies in the first box, which the structure builds at (20, 20) with
            ' side 10.
            Assert.True(IsColor(ofForm.Painted().GetPixel(25, 25), Color.Black))
        End Using
    End Sub

    <Fact>
    Sub MouseDownPicksBlastPoint()
        Using ofForm As New TestForm()
            ofForm.Show()

            ofForm.ClickAt(100, 120)
            Assert.Equal("Blast Pos: 100,120", ofForm.lblBlastPos.Text)
            ' The test expects a click at the origin to set the blast point back to random.
            ofForm.ClickAt(0, 0)
            Assert.Equal("Blast Pos: random ", ofForm.lblBlastPos.Text)
        End Using
    End Sub

    <Fact>
    Sub SlidersSetCountAndPowerOfSimulate()
        Using ofForm As New TestForm()
            ofForm.Show()
            ofForm.tbPartCount.Value = 7
            ofForm.WritePartCount()
            ofForm.tbPartPower.Value = 100
            ofForm.WritePartPower()
            Assert.Equal("Particles count: 7", ofForm.lblPartCount.Text)
            Assert.Equal("Particles power: 100", ofForm.lblPartPower.Text)

            ' The blast point lies in a box, which every line reaches first.
            ofForm.ClickAt(105, 105)
            ofForm.cmdBlast.PerformClick()

            Assert.Equal(7, ofForm.Struc().GetLines().Count)
            For Each ofLine As clsLine In ofForm.Struc().GetLines().Values
                Assert.Equal(New Point(105, 105), ofLine.location)
                ' Powers run from 80 to 120, and that box takes 100.
                Assert.True(ofLine.Power <= 20)
            Next
        End Using
    End Sub

    <Fact>
    Sub SimulateFromRandomPointCountsCollisions()
        Using ofForm As New TestForm()
            ofForm.Show()

            ofForm.cmdBlast.PerformClick()

            Dim lStruc As clsStruc = ofForm.Struc()
            Assert.Equal(200, lStruc.GetLines().Count)
            For Each ofLine As clsLine In lStruc.GetLines().Values
                Assert.InRange(ofLine.location.X, 250, 550)
                Assert.InRange(ofLine.location.Y, 250, 550)
            Next
            Assert.True(lStruc.colCnt > 0)
            ' The time may use either a dot or a comma as its decimal separator, and the collision
            ' count must equal colCnt.
            Assert.Matches("^Calc time, s: [0-9.,]+, collisions: " & lStruc.colCnt.ToString & "$", ofForm.lblCalc.Text)
        End Using
    End Sub

    <Fact>
    Sub DrawPutsBoxesOverLinesAndBlastCircleOnTop()
        Using ofForm As New TestForm()
            ofForm.Show()
            ofForm.ClickAt(105, 105)
            ofForm.cmdBlast.PerformClick()
            ' Blanking the label first shows that the paint below writes the draw time.
            ofForm.lblDraw.Text = ""

            Dim i_Bitmap As Bitmap = ofForm.Painted()

            Assert.StartsWith("Draw time, s: ", ofForm.lblDraw.Text)
            ' Every line starts inside the box at the blast point, and the box covers them.
            Assert.True(IsColor(i_Bitmap.GetPixel(105, 105), Color.Black))
            ' Pixel (115, 105) lies just right of the box at (100, 100), which fills x 100 to 109.
            Assert.True(IsColor(i_Bitmap.GetPixel(115, 105), Color.Purple))
            Dim i_Red As Integer = 0
            For i_X As Integer = 0 To i_Bitmap.Width - 1
                ' Boxes fill rows 180 to 189 and 220 to 229, so row 200 holds no box, and any red
                ' there is a line from the blast point.
                If IsColor(i_Bitmap.GetPixel(i_X, 200), Color.Red) Then i_Red += 1
            Next
            Assert.True(i_Red > 0)
        End Using
    End Sub

End Class
