' Translates V42 edit-state flags into their V322 counterparts, which the conversion of edited
' records needs. The mapping is made member by member, so flags keep their meaning even if the two
' enums give them different numeric values.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V42toV322.Common

    Public Class CCommon

#Region "'Protected Methods"

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag

            ' Left uninitialized, this holds the enum's zero value, which is what comes back for
            ' any V42 flag not matched below.
            Dim retEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven cases maps to the V322 member of the same name, so for example a
            ' Deleted flag in V42 comes back as Deleted in V322; no case throws.
            Select Case objEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                    retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    retEditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return retEditFlag

        End Function



#End Region

    End Class
End Namespace
