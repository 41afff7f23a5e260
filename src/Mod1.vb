''' <summary>
''' Converts degrees to radians as Single; 90 gives about 1.5708.
''' </summary>
Module Mod1


    Function Rad(ByVal grad As Single) As Single
        Rad = CSng(grad * (Math.PI / 180))
    End Function

End Module
