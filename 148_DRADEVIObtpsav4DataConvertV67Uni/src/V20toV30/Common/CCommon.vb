' GetEditFlag ignores its v2.0 argument and returns Nothing, which gives the v3.0 enum's zero
' value for every input.
Namespace V20toV30.Common

    Public Class CCommon

#Region "Public Method"

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag


            Return Nothing
        End Function

#End Region

    End Class
End Namespace
