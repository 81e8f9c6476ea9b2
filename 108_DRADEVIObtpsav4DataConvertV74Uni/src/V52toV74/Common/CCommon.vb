Imports SourceConfigure = DRADEVIO.bt.psa.v4.DataObjectV52
Imports DestinationConfigure = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V52toV74.Common
    ''' <summary>
    ''' Helpers shared by the V52 to V74 converters.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Convert EEditFlag
        ''' </summary>
        ''' <returns>DestinationConfigure.Device.Common.CEnumDefine.EEditFlag</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As SourceConfigure.Device.Common.CEnumDefine.EEditFlag) As DestinationConfigure.Device.Common.CEnumDefine.EEditFlag
            ' Matching by member name keeps the mapping right even if the two enums give a name
            ' different numbers. A source value not listed leaves this at its default, so the
            ' destination enum's zero value is returned.
            Dim retEditFlag As DestinationConfigure.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.EF_Add
                    retEditFlag = DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.EF_Add
                Case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.EF_Original
                    retEditFlag = DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.EF_Original
                Case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.EF_Delete
                    retEditFlag = DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.EF_Delete
                Case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.EF_Update
                    retEditFlag = DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.EF_Update
                Case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.EF_NoChange
                    retEditFlag = DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.EF_NoChange
                Case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.EF_AddUpdate
                    retEditFlag = DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.EF_AddUpdate
                Case SourceConfigure.Device.Common.CEnumDefine.EEditFlag.EF_NoAuthUpdate
                    retEditFlag = DestinationConfigure.Device.Common.CEnumDefine.EEditFlag.EF_NoAuthUpdate
            End Select
            Return retEditFlag
        End Function
    End Class
End Namespace
