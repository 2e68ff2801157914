' Maps a single-character string to a fixed integer through a lookup table of letters and three
' symbols, returning 0 for anything the table does not list.
Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up x in the table and returns its integer, typed as Object, so callers must convert it
    ''' before doing arithmetic.
    ''' </summary>
    Private Function letter_value(ByVal x As String) As Object

        ' Stays 0 when no Case matches, so empty, Nothing or multi-character input gives 0.
        Dim y = 0

        Select Case x

            Case "A"
                y = 362
            Case "B"
                y = 568
            Case "C"
                y = 152
            Case "D"
                y = 178
            Case "E"
                y = 168
            Case "F"
                y = 380
            Case "G"
                y = 636
            Case "H"
                y = 165
            Case "I"
                y = 113
            Case "J"
                y = 764
            Case "K"
                y = 976
            Case "L"
                y = 344
            Case "M"
                y = 376
            Case "N"
                y = 957
            Case "O"
                y = 163
            Case "P"
                y = 175
            Case "Q"
                y = 135
            Case "R"
                y = 156
            Case "S"
                y = 176
            Case "T"
                y = 129
            Case "U"
                y = 834
            Case "V"
                y = 45
            Case "W"
                y = 369
            Case "X"
                y = 108
            Case "Y"
                y = 906
            Case "Z"
                y = 585
            ' "@" and "-" share the value 12, so a caller cannot tell them apart by the result.
            Case "@"
                y = 12
            Case "-"
                y = 12
            Case "."
                y = 67

        End Select

        Return y

    End Function

End Class
