' Maps a V63 edit-flag enum value to the V611 enum member of the same name.
Imports DRADEVIO.bt.psa.v4

Namespace V63toV611.Common
    Public Class CCommon
#Region "Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV63.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag"
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV63.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed members maps to its same-named V611 member by name, so the
            ' mapping does not depend on the two enums sharing underlying numbers.
            Select Case objEditFlag
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' Any other value lands in this empty branch and reaches End Function without a
                ' Return, so the caller receives the default value of the V611 enum type and no
                ' error is raised.
                Case Else
            End Select
        End Function
#End Region

    End Class
End Namespace
