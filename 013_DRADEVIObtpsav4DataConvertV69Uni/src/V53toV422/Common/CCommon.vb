' Translates an edit flag from the V53 enum into the V422 enum member that has the same name,
' keeping no state between calls.
Imports commondate = DRADEVIO.bt.psa.v4.DataObjectV53
Imports newdate = DRADEVIO.bt.psa.v4.DataObjectV422
Namespace V53toV422.Common
    'New Change for Func.002 2011/2/24 start
    'New Change for Func.002 2011/2/23 start
    Public Class CCommon
        ''' <summary>
        ''' Each of the seven V53 members has its own case, which returns the V422 member with the
        ''' same name. The mapping therefore does not rely on the two enums giving their members
        ''' equal numeric values; for example, V53 OnErrorDuplicate returns V422 OnErrorDuplicate.
        ''' Adding a member to either enum needs a matching case here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As commondate.Device.Common.CEnumDefine.EEditFlag) As newdate.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case commondate.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return newdate.Device.Common.CEnumDefine.EEditFlag.Modified
                Case commondate.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return newdate.Device.Common.CEnumDefine.EEditFlag.Appended
                Case commondate.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return newdate.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case commondate.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return newdate.Device.Common.CEnumDefine.EEditFlag.Registered
                Case commondate.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return newdate.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case commondate.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return newdate.Device.Common.CEnumDefine.EEditFlag.OnError
                Case commondate.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return newdate.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
    'New Change for Func.002 2011/2/23 end
    'New Change for Func.002 2011/2/24 end

End Namespace
