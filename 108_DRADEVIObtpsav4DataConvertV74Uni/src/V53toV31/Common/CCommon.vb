' Maps the Ver5.3 edit flag enum onto the Ver3.1 edit flag enum by member name, for the
' Ver5.3-to-Ver3.1 converters.
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DataObjectV65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30




Namespace V53toV31.Common

    Public Class CCommon
        ''' <summary>
        ''' Seven members are mapped one-to-one by name; for example, Ver5.3 Deleted becomes Ver3.1
        ''' Deleted.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV31.Device.Common.CEnumDefine.EEditFlag

            ' flgMode starts at the Ver3.1 enum's zero value, and that value is returned, with no
            ' error raised, for any input not listed in the Select Case.
            Dim flgMode As DataObjectV31.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    flgMode = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    flgMode = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    flgMode = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    flgMode = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    flgMode = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                    flgMode = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    flgMode = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return flgMode

        End Function


    End Class




End Namespace
