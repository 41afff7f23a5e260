' Builds a burst of straight lines radiating from one point and draws them. A mouse click picks
' the burst center, and the Blast button creates one line per particle with a random angle and a
' random power near the chosen base. It then hands the lines to clsStruc for an intersection check
' and repaints. Paint draws the structure's lines, then its boxes, then a circle at the center,
' and reports timing.
Imports System.Drawing.Drawing2D

Public Class Form1

    Dim lStruc As New clsStruc()
    Dim BlastPos As Point

    Public Sub New()
        InitializeComponent()
        ' Fills the three labels from the current trackbar values once the form has loaded.
        AddHandler Load, AddressOf Form1_Load
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        WritePartCount()
        WritePartPower()
        WriteBlastPos()
    End Sub

    Sub WriteBlastPos()

        ' (0,0) means no point chosen, so a click exactly at the client's top-left corner also
        ' counts as random.
        If BlastPos.X = 0 And BlastPos.Y = 0 Then
            lblBlastPos.Text = "Blast Pos: random "
        Else
            lblBlastPos.Text = "Blast Pos: " & BlastPos.X.ToString & "," & BlastPos.Y.ToString
        End If
    End Sub

    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' e.Location is in client coordinates, the same space Draw paints in.
        BlastPos = e.Location

        WriteBlastPos()
    End Sub

    Private Sub Form1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint


        ' TickCount is in milliseconds, and dividing by 1000 gives seconds.
        Dim T As Integer = Environment.TickCount

        Draw(e)

        lblDraw.Text = "Draw time, s: " & CStr((Environment.TickCount - T) / 1000)

    End Sub

    Private Sub Draw(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim g As Graphics = e.Graphics
        Dim Visobject As Object


        Dim lBoxes As SortedList
        Dim lLines As SortedList

        lLines = lStruc.GetLines()
        lBoxes = lStruc.GetBoxes()

        '--- Черточки
        For Each Visobject In lLines.Values
            ' Lines are drawn first, so boxes painted afterward appear on top of them.
            CType(Visobject, clsLine).Draw(g)
        Next

        '--- Квадратики
        For Each Visobject In lBoxes.Values
            CType(Visobject, clsBox).Draw(g)
        Next

        '-- центр взрыва
        g.DrawEllipse(Pens.Purple, BlastPos.X - 10, BlastPos.Y - 10, 20, 20)


    End Sub

    Private Sub cmdBlast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBlast.Click


        ' Forces a full collection and waits for pending finalizers before the new lines are
        ' allocated.
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()



        Dim colori As Integer
        Dim ofLine As clsLine
        Dim i_Location As Point = New Point

        lStruc.ClearLines()

        Randomize()

        If BlastPos.X = 0 And BlastPos.Y = 0 Then
            ' Rnd is in [0,1), so each coordinate of a random center lies between 250 and 550.
            i_Location.X = CType((Rnd() * 300) + 250, Integer)
            i_Location.Y = CType((Rnd() * 300) + 250, Integer)
        Else
            i_Location.X = BlastPos.X
            i_Location.Y = BlastPos.Y
        End If

        Dim PowerBase As Integer
        Dim PowerRange As Integer

        PowerBase = tbPartPower.Value
        ' With power 100, the range is 40 and the base becomes 100 - 20 = 80, so line powers
        ' spread about 20 percent either side.
        PowerRange = CType(PowerBase * 0.4, Integer)
        PowerBase = CType(PowerBase - (PowerRange / 2), Integer)

        For colori = 1 To tbPartCount.Value

            '--- добавляем в коллекцию линию
            ofLine = New clsLine()
            ofLine.Name = "Line " & colori.ToString
            ofLine.Angle = Rnd() * 360
            ofLine.AngleRad = Rad(ofLine.Angle)
            ofLine.Length = 2000
            ' Continuing the example, 80 + Rnd*40 rounds to an integer from 80 to 120.
            ofLine.Power = CType(PowerBase + (Rnd() * PowerRange), Integer)
            ofLine.location = i_Location

            ' Calc runs only after every field is set, and before the line joins the structure.
            ofLine.Calc()
            lStruc.AddItem(ofLine)

        Next

        ' The timer covers only CheckIntersect, not line creation.
        Dim T As Integer = Environment.TickCount

        lStruc.CheckIntersect()

        lblCalc.Text = "Calc time, s: " & CStr((Environment.TickCount - T) / 1000) & ", collisions: " & lStruc.colCnt.ToString


        ' Invalidate raises Paint, which redraws everything from lStruc.
        Me.Invalidate()

    End Sub

    Private Function Rad(ByVal grad As Single) As Single

        ' 180 degrees gives about 3.1416.
        Rad = CSng(grad * (Math.PI / 180))

    End Function

    Private Sub tbPartPower_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPartPower.Scroll
        WritePartPower()
    End Sub

    Private Sub tbPartCount_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPartCount.Scroll
        WritePartCount()
    End Sub

    Sub WritePartPower()
        lblPartPower.Text = "Particles power: " & tbPartPower.Value.ToString
    End Sub


    Sub WritePartCount()
        lblPartCount.Text = "Particles count: " & tbPartCount.Value.ToString
    End Sub

End Class
