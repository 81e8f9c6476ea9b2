' Maps a V345 edit flag to the V421 edit flag member of the same name, with one Select Case branch
' per member.
Namespace V345toV421.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag
            ' Starts at the enum's default value, which is what the function returns for any input
            ' not named in the cases below.
            Dim _result As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag = Nothing

            ' Seven members are mapped one to one; for example, V345 Deleted returns V421 Deleted.
            ' Matching goes by member name rather than numeric value, so the two enums may number
            ' their members differently.
            Select Case objEditFlag
                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    _result = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                    _result = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    _result = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                    _result = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    _result = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                    _result = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    _result = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return _result
        End Function

    End Class
End Namespace
