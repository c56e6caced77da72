' Stand-in for the USB serial chip driver's device list (a device): it lists one attached
' device, the stand-in RFID reader, whose serial number is the reader's port name.

Namespace FTDI

    Public Class FTDI

        Public Enum StatusCode
            StOk
            StBufferTooSmall
        End Enum

        Public Enum DeviceType
            Ft232H
        End Enum

        Public Class DeviceInfo
            Public Property ID As DeviceType
            Public Property SerialNumber As String
        End Class

        Public Function GetDeviceList(ByRef devices As List(Of DeviceInfo)) As StatusCode
            devices = New List(Of DeviceInfo) From {
                New DeviceInfo With {
                    .ID = DeviceType.Ft232H,
                    .SerialNumber = Global.RenleTro.RFID.ThingMagic.M5eControl.StandInSerialNumber}}
            Return StatusCode.StOk
        End Function

    End Class

End Namespace
