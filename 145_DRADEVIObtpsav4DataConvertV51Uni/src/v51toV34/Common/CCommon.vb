' Maps a v51 edit flag to the v34 edit flag of the same member name, one case per flag, so the
' result depends on the names and not on the numeric values behind either enum.
Namespace v51toV34.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            Dim rtn As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            ' A value that matches none of the seven cases falls through with rtn still at its
            ' default, the v34 enum's zero value, since the Select has no Case Else.
            Select Case objEditFlag
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                    rtn = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                    rtn = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                    rtn = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    rtn = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    rtn = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                    rtn = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    rtn = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return rtn
        End Function
    End Class
End Namespace
