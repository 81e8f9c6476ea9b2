' Maps an edit-state flag onto the edit-state enumeration used by the converted data, matching
' each named member to the member of the same name.
Namespace V52toV511s.Common
    Public Class CCommon

        ''' <summary>
        ''' Each of the seven listed states returns its counterpart. Any other value falls through
        ''' the Select Case, and the function then returns the enum's default value of zero, because
        ''' a VB function that reaches End Function without a Return yields its type's default.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
