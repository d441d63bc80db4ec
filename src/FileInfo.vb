''' <summary>
''' Holds a name and an integer size, both set by the constructor.
''' </summary>
Public Class FileInfo
    Public name As String = ""
    Public size As Integer = 0

    Public Sub New(name As String, size As Integer)
        Me.name = name
        Me.size = size
    End Sub
End Class
