' Maps the 2.0 edit flag to the 3.2.2 type without converting it. The argument is ignored, and the
' unassigned local yields the enum's default value for every input.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common

Namespace V20toV322.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            '****************************************************
            '変更区分の変換処理は行わない
            '****************************************************
            Dim ReturnEnum As v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag

            Return ReturnEnum
        End Function

    End Class
End Namespace
