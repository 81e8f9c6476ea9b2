' Shared helpers for the V422-to-V70 conversion; GetEditFlag maps each V422 edit flag to the V70
' member of the same name.
Namespace V422toV70.Common
''' <summary>
''' 共通クラス
''' </summary>
''' <remarks></remarks>
Public Class CCommon
    ''' <summary>
    ''' Comsumablesの編集フラグを取得する
    ''' </summary>
    ''' <param name="objEditFlag">編集フラグ(従来データ)</param>
    ''' <returns>編集フラグ(新規データ)</returns>
    ''' <remarks>OBTで利用</remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag
        ' Left unassigned, so a V422 value that matches none of the cases below returns the V70
        ' enum's default value of zero, whichever member that is.
        Dim retValue As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag
        ' Members are matched by name, one case each, instead of casting the numeric value. This
        ' keeps the mapping correct even if the two enums number their members differently. Any
        ' new V422 member needs its own case here, or it falls through to the default.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return retValue
    End Function

End Class
End Namespace
