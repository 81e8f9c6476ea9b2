' Maps the V55 edit-state enum onto the V512s edit-state enum member by member.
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
            ' Keeps the enum's default zero value. It is returned only when the input matches none
            ' of the cases below.
            Dim outEditFlag As V512s.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed flags maps to the V512s member of the same name. The match
            ' is by member, not by underlying number, so the two enums need not share numeric
            ' values.
            Select Case objEditFlag
                Case V55.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V512s.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V55.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V512s.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V55.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V512s.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V55.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V512s.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Any unlisted input, such as a value cast from an arbitrary integer, reaches this
            ' line and yields the zero value of the V512s enum instead of an error.
            Return outEditFlag
        End Function

#End Region
    End Class
End Namespace
