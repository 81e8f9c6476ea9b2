' Maps the V53 edit flag enum to the V611 enum of the same name, member by member: Appended,
' Deleted, Modified and Registered each go to their V611 counterpart.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV611
Imports Convert = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV611.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As Convert.Device.Common.CEnumDefine.EEditFlag) As DataObject.Device.Common.CEnumDefine.EEditFlag
            ' A value that matches none of the cases leaves the Select without a Return, so the
            ' function yields the default zero value of the V611 enum.
            Select Case objEditFlag
                Case Is = Convert.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Is = Convert.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Is = Convert.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case Is = Convert.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                Case Is = Convert.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                Case Is = Convert.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                Case Is = Convert.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

        End Function

    End Class

End Namespace
