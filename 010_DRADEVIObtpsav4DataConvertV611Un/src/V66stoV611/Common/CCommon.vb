' Holds shared conversion helpers. GetEditFlag maps a 66s edit flag to the V611 enum member of the
' same name.
Imports KBaseV611 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports KBase66s = DRADEVIO.bt.psa.v4.DataObjectV66s

Namespace V66stoV611.Common
''' 共通クラス
Public Class CCommon


#Region "変換処理"

    ''' EditFlagを取得
    Public Shared Function GetEditFlag(ByVal objEditFlag As KBase66s.Device.Common.CEnumDefine.EEditFlag) _
               As KBaseV611.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven listed flags maps one to one. Any other value matches no case, so the
        ' function ends without a Return and yields the V611 enum's default value of zero.
        Select Case objEditFlag
            Case KBase66s.Device.Common.CEnumDefine.EEditFlag.Modified
                Return KBaseV611.Device.Common.CEnumDefine.EEditFlag.Modified
            Case KBase66s.Device.Common.CEnumDefine.EEditFlag.Appended
                Return KBaseV611.Device.Common.CEnumDefine.EEditFlag.Appended
            Case KBase66s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return KBaseV611.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case KBase66s.Device.Common.CEnumDefine.EEditFlag.Registered
                Return KBaseV611.Device.Common.CEnumDefine.EEditFlag.Registered
            Case KBase66s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return KBaseV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case KBase66s.Device.Common.CEnumDefine.EEditFlag.OnError
                Return KBaseV611.Device.Common.CEnumDefine.EEditFlag.OnError
            Case KBase66s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return KBaseV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

#End Region


End Class
End Namespace
