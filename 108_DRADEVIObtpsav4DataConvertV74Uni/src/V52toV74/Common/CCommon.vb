' Translates the V52 edit-flag enum into the V74 enum member with the same name, one case per
' member.
Imports SourceConfigure = DRADEVIO.bt.psa.v4.DataObjectV52
Imports DestinationConfigure = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V52toV74.Common
    Public Class CCommon

        ''' <summary>
        ''' Convert EEditFlag
        ''' </summary>
        ''' <returns>DestinationConfigure.Device.Common.CEnumDefine.EEditFlag</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As SourceConfigure.Device.Common.CEnumDefine.EEditFlag) As DestinationConfigure.Device.Common.CEnumDefine.EEditFlag
            ' retEditFlag is never assigned, so a source value not matched below falls through to
            ' the V74 enum's default (zero) value.
            Dim retEditFlag As DestinationConfigure.Device.Common.CEnumDefine.EEditFlag
            ' Matching is by member name, not numeric value, so the mapping stays correct even if
            ' the two enums number their members differently.
            Select Case objEditFlag
                Case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.Modified
                Case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.Appended
                Case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.Registered
                Case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.OnError
                Case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return retEditFlag
        End Function
    End Class
End Namespace
