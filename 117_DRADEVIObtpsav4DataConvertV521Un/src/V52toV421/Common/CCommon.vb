' Maps an edit flag value to the same-named member of the same V521 enum. Each of seven known
' members maps to itself. Any other value falls through to the enum's default value.
Namespace V52toV421.Common
    Public Class CCommon
        ''' <summary>
        ''' DataObjectV521 Common のEditFlagから DataObjectV521 Common EditFlagへの変換
        ''' </summary>
        ''' <param name="objEditFlag">DataObjectV521 Common のEditFlag</param>
        ''' <returns>DataObjectV521 Common EditFlags</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            ' Nothing on an enum variable is its zero value, so that value is what an input
            ' outside the seven cases yields.
            Dim _returnEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag = Nothing
            ' One case per member keeps the result limited to known members rather than passing
            ' any value straight through.
            Select Case objEditFlag
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                    _returnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                    _returnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                    _returnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                    _returnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    _returnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                    _returnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    _returnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return _returnEditFlag

        End Function

    End Class
End Namespace
