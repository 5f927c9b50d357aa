Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Public Class DataError
    Public Property Message As String = ""
    Public Data As Byte() = Nothing

    Public Function GetException() As Exception
        Dim bf As New BinaryFormatter
        Dim ex As Exception

        Dim ms As New MemoryStream(Data)
        ex = DirectCast(bf.Deserialize(ms), Exception)
        ms.Close()
        Return ex
    End Function

    Private Sub SetException(ByVal ex As Exception)
        Dim bf As New BinaryFormatter
        Dim ms As New MemoryStream
        bf.Serialize(ms, ex)
        Me.Data = ms.ToArray
        ms.Close()

        Me.Message = ex.ToString
    End Sub

    Public Sub New()

    End Sub

    Public Sub New(ByVal Message As String)
        Me.Message = Message
    End Sub

    Public Sub New(ByVal ex As Exception)
        Me.SetException(ex)
    End Sub
End Class
