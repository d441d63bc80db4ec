''' <summary>
''' The open project's folders and the event file being read, shared by the forms and modules.
''' </summary>
Module TagVariables
    Public ProjectFolder As String = ""
    Public LogFolder As String = ""
    Public filepath As String = ""
End Module
