''' <summary>
''' The structure of boxes and the lines that the blast sends through it.
''' </summary>
Public Class clsStruc

    ' Every box and line, keyed by its Name.
    Public l_Objects As New SortedList
    ' The collisions found by the last CheckIntersect.
    Public colCnt As Integer

    ' Builds 10-pixel boxes every 40 pixels over the 738 by 579 client area.
    Public Sub New()
        Dim ofBox As clsBox
        Dim i_Cnt As Integer = 0

        For i_Y As Integer = 20 To 579 - 10 Step 40
            For i_X As Integer = 20 To 738 - 10 Step 40
                i_Cnt += 1
                ofBox = New clsBox()
                ofBox.Name = "Box " & i_Cnt.ToString
                ofBox.Square = New Rectangle(i_X, i_Y, 10, 10)
                AddItem(ofBox)
            Next
        Next
    End Sub

    Sub AddItem(ByVal obj As Object)
        l_Objects.Add(obj.Name, obj)
    End Sub

    Function GetLines() As SortedList
        GetLines = GetItems(GetType(clsLine))
    End Function

    Function GetBoxes() As SortedList
        GetBoxes = GetItems(GetType(clsBox))
    End Function

    Private Function GetItems(ByVal i_Type As Type) As SortedList
        Dim l_Items As New SortedList
        For Each i_Entry As DictionaryEntry In l_Objects
            If i_Entry.Value.GetType() Is i_Type Then l_Items.Add(i_Entry.Key, i_Entry.Value)
        Next
        GetItems = l_Items
    End Function

    Sub ClearLines()
        For Each i_Key As Object In GetLines().Keys
            l_Objects.Remove(i_Key)
        Next
    End Sub

    ' Each line loses the Strength of every box it reaches, nearest first, and stops where it
    ' enters the box in which its Power falls to 0 or below.
    Sub CheckIntersect()
        Dim l_Boxes As SortedList = GetBoxes()
        colCnt = 0

        For Each ofLine As clsLine In GetLines().Values
            Dim l_Enter As New List(Of Double)
            Dim l_Hit As New List(Of clsBox)
            Dim i_Enter As Double

            For Each ofBox As clsBox In l_Boxes.Values
                i_Enter = EnterAt(ofLine, ofBox.Square)
                If i_Enter >= 0 Then
                    l_Enter.Add(i_Enter)
                    l_Hit.Add(ofBox)
                End If
            Next

            Dim a_Enter() As Double = l_Enter.ToArray()
            Dim a_Hit() As clsBox = l_Hit.ToArray()
            Array.Sort(a_Enter, a_Hit)

            For i As Integer = 0 To a_Hit.Length - 1
                colCnt += 1
                ofLine.Power -= a_Hit(i).Strength
                If ofLine.Power <= 0 Then
                    ofLine.EndPoint = New Point( _
                        CType(ofLine.location.X + a_Enter(i) * (ofLine.EndPoint.X - ofLine.location.X), Integer), _
                        CType(ofLine.location.Y + a_Enter(i) * (ofLine.EndPoint.Y - ofLine.location.Y), Integer))
                    Exit For
                End If
            Next
        Next
    End Sub

    ' The part of the line (0 to 1) at which it enters the square, or -1 when it misses it.
    Private Function EnterAt(ByVal ofLine As clsLine, ByVal i_Square As Rectangle) As Double
        Dim i_Min As Double = 0
        Dim i_Max As Double = 1

        If Not Clip(ofLine.location.X, ofLine.EndPoint.X - ofLine.location.X, i_Square.Left, i_Square.Right, i_Min, i_Max) _
            OrElse Not Clip(ofLine.location.Y, ofLine.EndPoint.Y - ofLine.location.Y, i_Square.Top, i_Square.Bottom, i_Min, i_Max) Then
            EnterAt = -1
        Else
            EnterAt = i_Min
        End If
    End Function

    ' Narrows i_Min..i_Max to the part of the line inside lo..hi on one axis; False when none is.
    Private Function Clip(ByVal i_From As Double, ByVal i_Delta As Double, ByVal i_Lo As Double, ByVal i_Hi As Double, _
                          ByRef i_Min As Double, ByRef i_Max As Double) As Boolean
        If i_Delta = 0 Then
            Clip = i_From >= i_Lo And i_From <= i_Hi
        Else
            Dim t1 As Double = (i_Lo - i_From) / i_Delta
            Dim t2 As Double = (i_Hi - i_From) / i_Delta
            i_Min = Math.Max(i_Min, Math.Min(t1, t2))
            i_Max = Math.Min(i_Max, Math.Max(t1, t2))
            Clip = i_Min <= i_Max
        End If
    End Function

End Class
