''' <summary>
''' The moves and resizes made on one page: 21 records, the newest at 20. Add pushes the older
''' records down and drops the oldest; GetRecord reads the record at Index into the four fields.
''' </summary>
Public Class HistoryLog
    Public Index As Short = 20
    Public ControlName As String
    Public Action As String
    Public AFrom As String
    Public ATo As String

    Private Records(20, 3) As String

    Public Sub Add(ByVal ControlName As String, ByVal Action As String, ByVal AFrom As String, ByVal ATo As String)
        For i As Short = 0 To 19
            For f As Short = 0 To 3
                Records(i, f) = Records(i + 1, f)
            Next
        Next
        Records(20, 0) = ControlName
        Records(20, 1) = Action
        Records(20, 2) = AFrom
        Records(20, 3) = ATo
    End Sub

    Public Sub GetRecord()
        ControlName = Records(Index, 0)
        Action = Records(Index, 1)
        AFrom = Records(Index, 2)
        ATo = Records(Index, 3)
    End Sub
End Class
