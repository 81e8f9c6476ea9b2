' Maps a V50 edit-state flag to the V42 flag of the same name.
Namespace V50toV42.Common

    Public Class CCommon

        ''' <summary>
        ''' Each of the seven V50 members returns its same-named V42 member; for example, Deleted
        ''' gives Deleted. A value that matches no case falls out of the Select, and the function
        ''' returns the default value of the V42 enum, because a Visual Basic function that ends
        ''' without a Return yields its type's default.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
