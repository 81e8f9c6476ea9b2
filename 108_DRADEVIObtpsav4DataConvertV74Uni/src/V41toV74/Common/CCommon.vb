' Translates a V41 edit flag into the V74 edit flag of the same name.
Imports V74EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports V41EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Namespace V41toV74.Common

    Public Class CCommon

        ''' <summary>
        ''' Each of the seven V41 values is mapped by case to its same-named V74 value rather than
        ''' by numeric cast, so the two enums need not share numbers. A value outside these cases
        ''' falls out of the Select with no Return, and the function then returns the default value
        ''' of the V74 enum type.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V41EnumDefine.EEditFlag) As V74EnumDefine.EEditFlag
            Select Case objEditFlag
                Case V41EnumDefine.EEditFlag.Modified
                    Return V74EnumDefine.EEditFlag.Modified
                Case V41EnumDefine.EEditFlag.Appended
                    Return V74EnumDefine.EEditFlag.Appended
                Case V41EnumDefine.EEditFlag.Deleted
                    Return V74EnumDefine.EEditFlag.Deleted
                Case V41EnumDefine.EEditFlag.Registered
                    Return V74EnumDefine.EEditFlag.Registered
                Case V41EnumDefine.EEditFlag.NotRegistered
                    Return V74EnumDefine.EEditFlag.NotRegistered
                Case V41EnumDefine.EEditFlag.OnError
                    Return V74EnumDefine.EEditFlag.OnError
                Case V41EnumDefine.EEditFlag.OnErrorDuplicate
                    Return V74EnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class

End Namespace
