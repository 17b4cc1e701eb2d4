''' <summary>
''' A start procedure as the controller program sends it. Steps are read from index 1;
''' index 16 is the end marker after 15 steps.
''' </summary>
Public Class CProfile
    ' "HH:MM:SS"; "24:00:00" means stopped.
    Public StartTime As String = ""
    Public Title(16) As String
    ' "MM:SS", the time from step Index to step Index + 1.
    Public TimeAdd(16) As String
    ' Whether the step is counted down on screen.
    Public Show(16) As Boolean
End Class
