' Stand-in for the maker's EPC (Electronic Product Code) encoding and the tag types:
' an EPC is held as plain bytes; an AWC tag's EPC is the ASCII bytes of its tag id.

Imports RenleTro.RFID.EPCglobal

Namespace RenleTro.RFID.EPCglobal

    Public Class EPCEncoding
        Private ReadOnly _bytes As Byte()

        Public Sub New(ByVal bytes As Byte())
            _bytes = If(bytes Is Nothing, New Byte() {}, CType(bytes.Clone(), Byte()))
        End Sub

        ' A copy, so that the holder's bytes can't be changed from outside.
        Public ReadOnly Property Bytes As Byte()
            Get
                Return CType(_bytes.Clone(), Byte())
            End Get
        End Property

        ' Upper-case hex, no separators.
        Public Function ToHexString() As String
            Return BitConverter.ToString(_bytes).Replace("-", "")
        End Function
    End Class

End Namespace

Namespace RenleTro.CabineTRACK.CALVENEX

    Public Interface IAWCTag
        ReadOnly Property TagID As String
    End Interface

    Public Class AWCTag
        Inherits EPCEncoding
        Implements IAWCTag

        Private ReadOnly _id As String

        Public Sub New(ByVal tagId As String)
            MyBase.New(System.Text.Encoding.ASCII.GetBytes(If(tagId, "")))
            _id = If(tagId, "")
        End Sub

        Public ReadOnly Property TagID As String Implements IAWCTag.TagID
            Get
                Return _id
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return _id
        End Function
    End Class

    Public Enum ProcessCodes As Byte
        Initialize = 0
        Convert = 1
        Inspect = 2
        Ship = 3
    End Enum

    Public Enum FilterValues As Byte
        AllOthers = 0
        Item = 1
        CaseUnit = 2
        Reserved3 = 3
        InnerPack = 4
        Reserved5 = 5
        UnitLoad = 6
        Component = 7
    End Enum

End Namespace
