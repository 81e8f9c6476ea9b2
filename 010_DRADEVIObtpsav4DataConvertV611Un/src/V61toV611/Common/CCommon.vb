Namespace V61toV611.Common


''' <summary>
''' 共通定義
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    ''' <summary>
    ''' 編集エリア用の編集状態を変換
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag

        ' Maps each editing state of the older format to the member of the same name in the newer
        ' format. Matching by name rather than by number keeps the result correct even if the two
        ' enums number their members differently.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Add
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Add

            Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.None
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.None

            Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Edit
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Edit

            Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.FoldUp
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.FoldUp

            Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.FoldUpEdit
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.FoldUpEdit

            Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.MapFix
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.MapFix

            Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Delete

            Case Else

        End Select

    End Function

End Class


End Namespace
