' Stand-in for the maker's utility library: string "decoding" helper and a simple logger.
' decodeMMM decodes nothing: the program passes its hidden strings through it and gets them back unchanged.

Namespace RenleTro

    Public Class Util
        Private Shared ReadOnly _instance As New Util()

        ' The real library picks a development or production helper; the stand-in has only one.
        Public Shared Function goto_dev(ByVal dev As Boolean) As Util
            Return _instance
        End Function

        ' Returns the text unchanged (no decoding is done by the stand-in).
        Public Function decodeMMM(ByVal text As String) As String
            Return text
        End Function
    End Class

End Namespace

Namespace RenleTro.Logger

    Public Enum LogLevel
        [Error]
    End Enum

    Public Class Logger
        Private Shared ReadOnly _lock As New Object()

        ' Writes "yyyy-MM-dd HH:mm:ss level source: detail" as one line to standard error.
        Public Shared Sub Log(ByVal level As LogLevel, ByVal source As String, ByVal detail As Object)
            Dim text As String
            Dim ex As Exception = TryCast(detail, Exception)
            If ex IsNot Nothing Then
                text = ex.GetType().Name & ": " & ex.Message
            Else
                text = If(detail Is Nothing, "", detail.ToString())
            End If
            text = text.Replace(vbCr, " ").Replace(vbLf, " ")
            SyncLock _lock
                Console.Error.WriteLine("{0} {1} {2}: {3}", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"), level, source, text)
            End SyncLock
        End Sub
    End Class

End Namespace
