' Translates a V511s edit flag into the V74 enumeration member of the same name. It uses one case
' per known member, with a fallback for anything else.
Option Explicit On


Namespace V511stoV74.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            Dim EditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed flags maps by name; for example, V511s Deleted returns V74
            ' Deleted. Adding a member to either enumeration needs a matching case here.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' This is reached only for a value outside the listed cases. EditFlag was never
            ' assigned, so the V74 enumeration's zero value is returned rather than an error being
            ' raised.
            Return EditFlag
        End Function

    End Class
End Namespace
