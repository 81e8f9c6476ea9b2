' Translates the V51 edit-state flag of a record into the matching V401 flag, one member at a
' time, for use by the V51 to V401 converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace v51toV401.Common
    Public Class CCommon
        ''' <summary>
        ''' Both types are written out in full because each model defines its own EEditFlag enum
        ''' under the same relative name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            Dim o As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed flags maps to the V401 flag of the same name; any other
            ' value leaves o unassigned, so the V401 enum's default value is returned instead of
            ' raising an error.
            Select Case objEditFlag
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                    o = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                    o = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                    o = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    o = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    o = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                    o = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    o = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return o
        End Function


    End Class
End Namespace
