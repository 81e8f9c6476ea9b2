Imports v2 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports v2_Bs = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine

Imports v4 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports v4dat = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports v4bs = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Namespace V41toV322.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each edit flag to the V322 member of the same name. A value outside the seven listed
    ''' cases matches nothing and returns the zero value of the V322 EEditFlag type.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.Device.Common.CEnumDefine.EEditFlag) As v2.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case v4bs.EEditFlag.Add
                Return v2_Bs.EEditFlag.Add
            Case v4bs.EEditFlag.None
                Return v2_Bs.EEditFlag.None
            Case v4bs.EEditFlag.Delete
                Return v2_Bs.EEditFlag.Delete
            Case v4bs.EEditFlag.ReplaceAdd
                Return v2_Bs.EEditFlag.ReplaceAdd
            Case v4bs.EEditFlag.ReplaceDelete
                Return v2_Bs.EEditFlag.ReplaceDelete
            Case v4bs.EEditFlag.ReplaceModify
                Return v2_Bs.EEditFlag.ReplaceModify
            Case v4bs.EEditFlag.Modify
                Return v2_Bs.EEditFlag.Modify

        End Select
    End Function

End Class
End Namespace
