' Declares no fields, so its serialized form under the InterfaceSetting XML namespace carries no
' values. It still offers Copy and Equals in the same shape as the other interface classes.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting

Namespace AdminSetting.InterfaceSetting
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminSetting.InterfaceSetting")> _
    Public Class CIEEE1394

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Public Function"
        '**********************************************************
        '
        '機能：本インスタンスの複製を作成する
        '
        '引数：なし
        '
        '戻り値：複製情報
        '
        '**********************************************************
        Public Function Copy() As CIEEE1394
            Dim myCopy As New CIEEE1394
            With myCopy
            End With
            Return (myCopy)
        End Function

        ''' <summary>
        ''' With no fields to compare, any two instances are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIEEE1394) As Boolean
            With objInfo
            End With
            Return (True)
        End Function
#End Region

    End Class

End Namespace
