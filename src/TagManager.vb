Imports RenleTro.CabineTRACK.CALVENEX

''' <summary>
''' Builds the next tag to write for the item number that is set.
''' Tag id = item number, "-", the tag data codes (manufacturer, plant, station: 3 digits each;
''' filter value and process code: 1 digit each), "-", date (yyMMdd), shift and batch (4 digits).
''' </summary>
Public Class TagManager

    Private ReadOnly _shiftManager As ShiftManager
    Private _itemNumber As String = ""

    Public Sub New(ByVal shiftManager As ShiftManager)
        _shiftManager = shiftManager
    End Sub

    Public Sub SetItemNumber(ByVal itemNumber As String)
        _itemNumber = If(itemNumber, "").Trim()
    End Sub

    ''' <summary>The next tag to write, or Nothing while no item number is set.</summary>
    Public ReadOnly Property NextTag As IAWCTag
        Get
            If _itemNumber.Length = 0 Then Return Nothing
            Dim config As ApplicationConfiguration = App.Configuration
            Return New AWCTag(String.Format("{0}-{1:000}{2:000}{3:000}{4}{5}-{6:yyMMdd}{7}{8:0000}",
                _itemNumber, config.MfrCode, config.PlantCode, config.StationId, config.FilterValue,
                config.DefaultProcessCode, DateTime.Now, _shiftManager.CurrentShift, _shiftManager.BatchCount))
        End Get
    End Property

    ''' <summary>Moves on to the next batch number, so the next tag gets a fresh id.</summary>
    Public Sub Increment()
        _shiftManager.BatchCount += 1
    End Sub
End Class
