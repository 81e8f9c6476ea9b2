' Gives the V20-to-V32 conversion a function that takes a V2 edit flag and returns a value of the
' V32 edit-flag enum type.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Namespace V20toV32.Common
    Public Class CCommon

#Region "Public Functions"
        Public Shared Function GetEditFlag(ByVal objEditFlag As V2.DataObject.Device.Common.CEnumDefine.EEditFlag) _
            As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag
            Dim Edit As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            'Return
            Return Edit
        End Function
#End Region

    End Class
End Namespace
