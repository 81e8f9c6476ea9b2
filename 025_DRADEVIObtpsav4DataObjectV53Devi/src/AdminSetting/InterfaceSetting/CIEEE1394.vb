' Serializable IEEE1394 interface setting with no data fields, so Copy returns a fresh empty
' instance and Equals has nothing to compare.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace AdminSetting.InterfaceSetting

    ''' <summary>IEEE1394(Common)</summary>
    <XmlType(Namespace:="DataObjectV53.Device.AdminSetting.InterfaceSetting")> _
    Public Class CIEEE1394

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CIEEE1394 : 複製されたオブジェクト</returns>
        Public Function Copy() As CIEEE1394
            Dim thisObj As CIEEE1394 = New CIEEE1394
            With thisObj
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CIEEE1394) As Boolean
            With objInfo
            End With
            ' With no fields to check, any argument counts as equal, including Nothing, because
            ' the empty With block never touches a member of objInfo.
            Return True
        End Function

    End Class

End Namespace
