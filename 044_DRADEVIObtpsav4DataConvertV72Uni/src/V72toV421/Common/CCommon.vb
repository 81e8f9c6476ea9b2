' Maps a V72 edit flag to the V421 member of the same name, one case per flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V72toV421.Common

    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            Dim objDestEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            ' Each listed member returns its counterpart directly. Any other value falls through
            ' to the final Return, which yields the uninitialised local, that is, the V421 enum's
            ' default value.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return objDestEditFlag
        End Function
    End Class
End Namespace
