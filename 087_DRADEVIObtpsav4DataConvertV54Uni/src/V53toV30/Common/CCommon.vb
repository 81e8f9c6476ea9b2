' Translates edit flags from the V53 enum to the separate V30 enum for the V53-to-V30 converters,
' which call it for each item they convert.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V53toV30.Common
    Public Class CCommon

        ''' <summary>
        ''' Each of the seven named V53 flags maps to the V30 member of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV30.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    ' Any other value falls through to New on the enum type, which gives the V30
                    ' enum's default zero value rather than a member chosen by name.
                    Dim nullEditFlag As New DataObjectV30.Device.Common.CEnumDefine.EEditFlag
                    Return nullEditFlag
            End Select

        End Function

    End Class
End Namespace
