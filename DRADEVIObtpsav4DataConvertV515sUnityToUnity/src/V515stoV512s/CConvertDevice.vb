Imports System.IO
Imports System.Xml.Serialization

Namespace V515stoV512s
    ''' <summary>
    ''' V5.15sのデータをV5.12sのデータに変換する。
    ''' V5.15sのクラスはV5.12sのクラスと同じ形で、名前空間だけが異なるため、XMLを経由して項目をそのまま移す。
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV512s(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV512s.CDevice
            Dim destResult As New DRADEVIO.bt.psa.v4.DataObjectV512s.CDevice
            With destResult
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return destResult
        End Function

        Public Shared Function DataDataToV512s(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.CDeviceData
            If source Is Nothing Then
                Return Nothing
            End If
            Dim _xml As New StringWriter()
            Dim _from As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData))
            _from.Serialize(_xml, source)
            ' V5.12sに無い項目(V5.15sにも無い管理者設定等)は、V5.12sの初期値のまま
            Dim _to As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.CDeviceData))
            Using _reader As New StringReader(_xml.ToString().Replace("""DataObjectV515s.", """DataObjectV512s."))
                Return CType(_to.Deserialize(_reader), DRADEVIO.bt.psa.v4.DataObjectV512s.Device.CDeviceData)
            End Using
        End Function

    End Class
End Namespace
