Namespace V20toV50.Common

    ''' <summary>
    ''' Shared helpers for the V20 to V50 conversion. Every member is Shared, so no instance is
    ''' needed.
    ''' </summary>
    Public Class CCommon

#Region "列挙体宣言"
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            Dim editFlag As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            Return editFlag

        End Function
#End Region

    End Class

End Namespace
