''' <summary>
''' Shared program-wide fields; VB bounds are inclusive, so SA_toku is 4 by 101.
''' </summary>
Module Module1
    Public RcvLine As String
    Public SA_toku(3, 100) As Double
    Public SA_num As Int16
    Public InitTime As Int16
End Module
