Imports KBaseV611 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports KBase66s = DRADEVIO.bt.psa.v4.DataObjectV66s

Namespace V66stoV611.Common
''' 共通クラス
Public Class CCommon


#Region "変換処理"

    ''' EditFlagを取得
    Public Shared Function GetEditFlag(ByVal objEditFlag As KBase66s.Device.Common.CEnumDefine.EEditFlag) _
               As KBaseV611.Device.Common.CEnumDefine.EEditFlag
        ' Each 66s flag maps to the V611 flag of the same name. A value not listed matches no
        ' case, and the function then returns the default value of the V611 enum, so a flag added
        ' to 66s must be added here too.
        Select Case objEditFlag

            Case KBase66s.Device.Common.CEnumDefine.EEditFlag.Add
                Return KBaseV611.Device.Common.CEnumDefine.EEditFlag.Add
            Case KBase66s.Device.Common.CEnumDefine.EEditFlag.Delete
                Return KBaseV611.Device.Common.CEnumDefine.EEditFlag.Delete
            Case KBase66s.Device.Common.CEnumDefine.EEditFlag.EditDelete
                Return KBaseV611.Device.Common.CEnumDefine.EEditFlag.EditDelete
            Case KBase66s.Device.Common.CEnumDefine.EEditFlag.none
                Return KBaseV611.Device.Common.CEnumDefine.EEditFlag.none
            Case KBase66s.Device.Common.CEnumDefine.EEditFlag.Replace
                Return KBaseV611.Device.Common.CEnumDefine.EEditFlag.Replace
            Case KBase66s.Device.Common.CEnumDefine.EEditFlag.ReplaceAdd
                Return KBaseV611.Device.Common.CEnumDefine.EEditFlag.ReplaceAdd
            Case KBase66s.Device.Common.CEnumDefine.EEditFlag.ReplaceEditDelete
                Return KBaseV611.Device.Common.CEnumDefine.EEditFlag.ReplaceEditDelete

        End Select

    End Function

#End Region


End Class
End Namespace
