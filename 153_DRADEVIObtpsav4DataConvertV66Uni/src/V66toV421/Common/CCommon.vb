Namespace V66toV421.Common
    Public Class CCommon
        ''' <summary>
        ''' 機能：編集フラグ変換
        ''' </summary>
        ''' <param name="objEditFlag">v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag</param>
        ''' <returns>v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag
            Dim set_flag As v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag
            ' Maps each edit flag by its name. A value that matches none of the seven cases falls
            ' through and returns the target enum's default zero value rather than raising an
            ' error. Any member added to either enum must also be added here to be mapped.
            Select Case objEditFlag
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Asterisk : Return v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Asterisk
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Common : Return v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Common
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Except : Return v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Except
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Override : Return v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Override
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.View : Return v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.View
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.YesNo : Return v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.YesNo
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Visible : Return v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Visible
            End Select
            Return set_flag

        End Function
    End Class

End Namespace
