''' <summary>
''' Trace numbers Y1 to Y4: the indexes of Form_Chart's columnName arrays.
''' </summary>
Module GlobalConst
    Public Const Y1 As Integer = 1
    Public Const Y2 As Integer = 2
    Public Const Y3 As Integer = 3
    Public Const Y4 As Integer = 4
End Module
