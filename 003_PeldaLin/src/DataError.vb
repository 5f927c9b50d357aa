Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Runtime.Serialization
Public Class DataError
    Public Property Message As String = ""
    Public Data As Byte() = Nothing

    Public Function GetException() As Exception
        Dim bf As New BinaryFormatter
        Dim ex As Exception

        ' Built from a message alone, there are no bytes to read back.
        If Data Is Nothing Then
            Return New Exception(Message)
        End If

        ' The binder lets only an exception and what an exception holds be rebuilt from Data.
        bf.Binder = New ExceptionBinder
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

    ''' <summary>
    ''' Binds the types an exception's bytes name: exception types, enumerations, and the
    ''' collections and provider error records that exceptions carry. Any other type throws.
    ''' </summary>
    Private Class ExceptionBinder
        Inherits SerializationBinder

        Private Shared ReadOnly Carried As String() = {"System.Guid", "System.Collections.ArrayList",
            "System.Collections.ListDictionaryInternal", "System.Collections.ListDictionaryInternal+DictionaryNode",
            "System.Data.Odbc.OdbcErrorCollection", "System.Data.Odbc.OdbcError"}

        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim found As Type = Type.GetType(typeName & ", " & assemblyName)

            If found IsNot Nothing AndAlso (GetType(Exception).IsAssignableFrom(found) OrElse found.IsEnum OrElse Array.IndexOf(Carried, found.FullName) >= 0) Then
                Return found
            End If
            Throw New SerializationException("DataError does not read the type " & typeName)
        End Function
    End Class

    Public Sub New()

    End Sub

    Public Sub New(ByVal Message As String)
        Me.Message = Message
    End Sub

    Public Sub New(ByVal ex As Exception)
        Me.SetException(ex)
    End Sub
End Class
