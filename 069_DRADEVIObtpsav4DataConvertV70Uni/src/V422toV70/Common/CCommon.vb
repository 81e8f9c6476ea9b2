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
        ' Each of the seven known flags maps to the V70 member of the same name. Members are
        ' matched by name, not numeric value, so the two enums may differ in order. A value with
        ' no Case leaves retValue at its default, the zero value of the V70 enum.
        Dim retValue As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag

            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnLineEdited
                retValue = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnLineEdited
            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnLineValid
                retValue = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnLineValid
            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OfflineValid
                retValue = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OfflineValid
            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OfflineEdited
                retValue = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OfflineEdited
            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Added
                retValue = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Added
            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                retValue = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotTouch
                retValue = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotTouch
        End Select
        Return retValue
    End Function

End Class
End Namespace
