' Maps the V53 edit-flag enum to the V72 enum member of the same name. The mapping uses explicit
' cases, not numeric casting, so it does not rely on the two enums sharing underlying values.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V53toV72.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As V53.Device.Common.CEnumDefine.EEditFlag) As V72.Device.Common.CEnumDefine.EEditFlag
            Dim rtnEditFlag As V72.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case V53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V72.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V53.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V72.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V53.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V72.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V53.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V72.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' This line is reached only by a V53 value not listed above. rtnEditFlag is never
            ' assigned, so such a value becomes the V72 enum's default value of 0.
            Return rtnEditFlag
        End Function

    End Class

End Namespace
