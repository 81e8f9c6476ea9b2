' Maps a V74 edit flag onto the V34 edit flag with the same numeric value for 0 to 6; any other
' value matches no case and yields 0, the default of targetEditFlag.
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V74toV34.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(objEditFlag As V74.Device.Common.CEnumDefine.EEditFlag) As V34.Device.Common.CEnumDefine.EEditFlag
            Dim targetEditFlag As V34.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case 0 : targetEditFlag = 0
                Case 1 : targetEditFlag = 1
                Case 2 : targetEditFlag = 2
                Case 3 : targetEditFlag = 3
                Case 4 : targetEditFlag = 4
                Case 5 : targetEditFlag = 5
                Case 6 : targetEditFlag = 6
            End Select
            Return targetEditFlag
        End Function

    End Class

End Namespace
