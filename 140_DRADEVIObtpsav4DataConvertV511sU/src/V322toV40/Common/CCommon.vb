' Maps the V322 edit-state flag onto the V40 flag of the same name. This lets converted records
' keep their modified, appended, deleted, registered and error markers. Unqualified EEditFlag here
' means the V40 enum, from the import.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine

Namespace V322toV40.Common
    Public Class CCommon
        ''' <summary>
        ''' Seven V322 values each return the V40 member with the same name, for example Deleted
        ''' becomes Deleted.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
            Dim objRet As EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Only a V322 value outside the seven cases reaches this line. objRet was never
            ' assigned, so the result is the V40 enum's zero value.
            Return objRet
        End Function
    End Class

End Namespace
