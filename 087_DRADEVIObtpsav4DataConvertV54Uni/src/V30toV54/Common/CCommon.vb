' Shared helpers that the V30-to-V54 converters use to translate an edit-state enum value and to
' turn setting text into a Boolean.
Namespace V30toV54.Common
    ''' <summary>
    ''' 共通クラス
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag
            ' Registered, Appended, Modified and Deleted each map to the V54 member of the same
            ' name; a value matching no case leaves Retdata at the enum's default zero value, and
            ' that is what gets returned.
            Dim Retdata As v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Retdata = v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Retdata = v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Retdata = v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Retdata = v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Retdata = v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Retdata = v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Retdata = v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
            Return Retdata
        End Function
        ''' <summary>
        ''' ＯＮ／ＯＦＦ切り替え
        ''' </summary>
        ''' <param name="strParam">On' OFF</param>
        ''' <returns>True' False</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Empty text returns False, and because VB compares Nothing as equal to an empty
            ' string, Nothing does too; other text goes to CBool, which accepts True or False in
            ' any letter case or numeric text (nonzero gives True) and throws InvalidCastException
            ' for anything else.
            If strParam = "" Then Return False
            Return CBool(strParam)
        End Function
    End Class
End Namespace
