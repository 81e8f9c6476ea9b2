' Maps the V401 edit-flag enumeration onto the V74 one, member by member, using matching member
' names.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V401toV74.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As V401.Device.Common.CEnumDefine.EEditFlag) As V74.Device.Common.CEnumDefine.EEditFlag

            Dim objFlag As V74.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case V401.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case V401.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case V401.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case V401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case V401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case V401.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case V401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' A value that matches none of the seven cases reaches this line with objFlag never
            ' assigned. It therefore returns the V74 enum's default, which is its zero value.
            Return objFlag
        End Function

    End Class
End Namespace
