' Part of the stand-ins: runs queued work in order on one background thread, as the events of a
' device or a server connection would arrive.

Imports System.Collections.Concurrent
Imports System.Threading

Namespace RenleTro

    Friend Class EventWorker
        Private ReadOnly _queue As New BlockingCollection(Of Action)
        Private ReadOnly _source As String

        Public Sub New(ByVal source As String)
            _source = source
            Dim worker As New Thread(AddressOf Run) With {.IsBackground = True, .Name = source & " worker"}
            worker.Start()
        End Sub

        Public Sub Post(ByVal work As Action)
            _queue.Add(work)
        End Sub

        Private Sub Run()
            For Each work As Action In _queue.GetConsumingEnumerable()
                Try
                    work()
                Catch ex As Exception
                    Logger.Logger.Log(Logger.LogLevel.Error, _source, ex)
                End Try
            Next
        End Sub
    End Class

End Namespace
