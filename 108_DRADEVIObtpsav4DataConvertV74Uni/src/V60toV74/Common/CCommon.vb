Namespace V60toV74.Common
Public Class CCommon

    ''' <summary>
    '''　データベース内EditFlagの値を返す
    ''' </summary>
    ''' <param name="objEditFlag">ObjectV60の編集フラグ</param>
    ''' <returns>ObjectV74の編集フラグ</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag

        ' A value not matched below leaves the result at 0 cast to the V74 enum.
        GetEditFlag = 0

        ' Mapping is by member name, not numeric value, so the two enums may number their members
        ' differently. A new V60 member needs its own Case here, and a V74-only member is never
        ' produced.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Add
                GetEditFlag = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Add
            Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.None
                GetEditFlag = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.None
            Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Update
                GetEditFlag = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Update
            Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Delete
                GetEditFlag = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Sync
                GetEditFlag = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Sync
            Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.EntryUpdate
                GetEditFlag = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EntryUpdate
            Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.IDUpdate
                GetEditFlag = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.IDUpdate
        End Select

    End Function

End Class
End Namespace
