' Maps a V401 edit-flag value to the V322 edit-flag member of the same name. It is done locally
' with a Select Case instead of a numeric cast, so the result does not depend on both enums
' sharing underlying values.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Namespace V401toV322.Common
    ''' <summary>
    ''' V4.0.1 ==> V3.2.2
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            ' Nothing assigned to an enum gives its zero value. That is what any V401 flag outside
            ' the seven listed cases ends up returning.
            Dim objRet As DataObjectV322.Device.Common.CEnumDefine.EEditFlag = Nothing
            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' Reached only when no Case matched. For example, an integer outside the named V401
            ' members, cast to the enum, yields the V322 zero value, whichever member that happens
            ' to be.
            Return objRet
        End Function
    End Class
End Namespace
