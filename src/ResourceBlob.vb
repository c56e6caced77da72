Imports System.IO

''' <summary>
''' Reads little-endian values at a byte offset from the binary resource ResourceBlob.bin that is
''' embedded in the program. The blob holds this project's own layout and list/fade/range numbers.
''' </summary>
Friend Module ResourceBlob
    Private ReadOnly Data As Byte() = LoadBlob()

    Private Function LoadBlob() As Byte()
        Using stream As Stream = GetType(ResourceBlob).Assembly.GetManifestResourceStream("ResourceBlob.bin"), buffer As New MemoryStream()
            stream.CopyTo(buffer)
            Return buffer.ToArray()
        End Using
    End Function

    Public Function ReadInt32(ByVal offset As Integer) As Integer
        Return BitConverter.ToInt32(Data, offset)
    End Function

    Public Function ReadSingle(ByVal offset As Integer) As Single
        Return BitConverter.ToSingle(Data, offset)
    End Function

    Public Function ReadDouble(ByVal offset As Integer) As Double
        Return BitConverter.ToDouble(Data, offset)
    End Function
End Module
