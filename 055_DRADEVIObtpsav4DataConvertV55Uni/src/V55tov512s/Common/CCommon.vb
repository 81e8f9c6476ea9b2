Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s
Namespace V55tov512s.Common
    Public Class CCommon
#Region "共通処理"
        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' V55のCEnumDefine.EEditFlagをV512sのCEnumDefine.EEditFlagに変換
        ''' </summary>
        ''' <param name="objEditFlag">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        '''--------------------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As V55.Device.Common.CEnumDefine.EEditFlag) As V512s.Device.Common.CEnumDefine.EEditFlag
            ' Left unassigned, so an input that matches no case below returns the V512s enum's
            ' default (zero) value.
            Dim outEditFlag As V512s.Device.Common.CEnumDefine.EEditFlag

            ' Members are matched by name rather than cast, so the mapping holds even if the two
            ' enums number their members differently.
            Select Case objEditFlag
                Case V55.Device.Common.CEnumDefine.EEditFlag.Add
                    Return V512s.Device.Common.CEnumDefine.EEditFlag.Add
                Case V55.Device.Common.CEnumDefine.EEditFlag.None
                    Return V512s.Device.Common.CEnumDefine.EEditFlag.None
                Case V55.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return V512s.Device.Common.CEnumDefine.EEditFlag.Delete
                Case V55.Device.Common.CEnumDefine.EEditFlag.InvalidDelete
                    Return V512s.Device.Common.CEnumDefine.EEditFlag.InvalidDelete
                Case V55.Device.Common.CEnumDefine.EEditFlag.UnUpdate
                    Return V512s.Device.Common.CEnumDefine.EEditFlag.UnUpdate
                Case V55.Device.Common.CEnumDefine.EEditFlag.Update
                    Return V512s.Device.Common.CEnumDefine.EEditFlag.Update
                Case V55.Device.Common.CEnumDefine.EEditFlag.Create
                    Return V512s.Device.Common.CEnumDefine.EEditFlag.Create
            End Select

            Return outEditFlag
        End Function

#End Region
    End Class
End Namespace
