' Translates an edit flag from the V421 enum to the V70 enum member of the same name, with one
' case per member.
Imports V421Common = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports V70Common = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace V421toV70.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(objEditFlag As V421Common.CEnumDefine.EEditFlag) As V70Common.CEnumDefine.EEditFlag
            ' Returned only when the input matches none of the seven cases, such as an
            ' out-of-range integer cast to the enum. In that case it holds the V70 enum's zero
            ' value.
            Dim objReturnEditFlag As V70Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V421Common.CEnumDefine.EEditFlag.Modified
                    Return V70Common.CEnumDefine.EEditFlag.Modified
                Case V421Common.CEnumDefine.EEditFlag.Appended
                    Return V70Common.CEnumDefine.EEditFlag.Appended
                Case V421Common.CEnumDefine.EEditFlag.Deleted
                    Return V70Common.CEnumDefine.EEditFlag.Deleted
                Case V421Common.CEnumDefine.EEditFlag.Registered
                    Return V70Common.CEnumDefine.EEditFlag.Registered
                Case V421Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V70Common.CEnumDefine.EEditFlag.NotRegistered
                Case V421Common.CEnumDefine.EEditFlag.OnError
                    Return V70Common.CEnumDefine.EEditFlag.OnError
                Case V421Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V70Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return objReturnEditFlag
        End Function
    End Class
End Namespace
