' Holds a shared helper whose signature takes a v2 EEditFlag and returns a value of the V53
' EEditFlag enum type.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Namespace V20toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Get the EditFlag.
        ''' </summary>
        ''' <param name="objEditFlag">EditFlag.</param>
        ''' <returns>Value of EditFlag.</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV2.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Dim obj As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Return obj
        End Function
    End Class
End Namespace
