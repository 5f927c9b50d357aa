''' <summary>
''' Thrown by PrintReport for a report marked DoNotPrint.
''' </summary>
Public Class PrintException
    Inherits Exception

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub
End Class
