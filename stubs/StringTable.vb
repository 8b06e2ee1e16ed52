' Stand-in for the program's hidden string table (Resources2.StringTable): the real strings stay
' hidden, so every offset gives back an empty text.
Namespace Global.Resources2
    Public Module StringTable
        Public Function TwTuBNbqdM(offset As Integer) As String
            Return ""
        End Function
    End Module
End Namespace
