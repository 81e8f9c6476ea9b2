Imports V60Define = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine
Imports V63Define = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine

Namespace V60toV63.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V60 edit flag to the V63 flag of the same name. A value not listed here falls
    ''' through to the V63 enum's default (zero) value instead of raising an error.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V60Define.EEditFlag) As V63Define.EEditFlag
        Dim newENum As New V63Define.EEditFlag
        Select Case objEditFlag
            Case V60Define.EEditFlag.EditFlag_Add
                Return V63Define.EEditFlag.EditFlag_Add
            Case V60Define.EEditFlag.EditFlag_Continue
                Return V63Define.EEditFlag.EditFlag_Continue
            Case V60Define.EEditFlag.EditFlag_Data
                Return V63Define.EEditFlag.EditFlag_Data
            Case V60Define.EEditFlag.EditFlag_Delete
                Return V63Define.EEditFlag.EditFlag_Delete
            Case V60Define.EEditFlag.EditFlag_EditeEnd
                Return V63Define.EEditFlag.EditFlag_EditeEnd
            Case V60Define.EEditFlag.EditFlag_NoData
                Return V63Define.EEditFlag.EditFlag_NoData
            Case V60Define.EEditFlag.EditFlag_Update
                Return V63Define.EEditFlag.EditFlag_Update
        End Select

        Return newENum
    End Function

End Class
End Namespace
