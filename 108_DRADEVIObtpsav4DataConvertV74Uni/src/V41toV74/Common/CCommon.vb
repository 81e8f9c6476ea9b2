Imports V74EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports V41EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Namespace V41toV74.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each V41 edit flag to the V74 flag of the same name. A value not listed in the
        ''' Select Case reaches End Function and returns the V74 enum's default value, which is
        ''' zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V41EnumDefine.EEditFlag) As V74EnumDefine.EEditFlag
            Select Case objEditFlag
                Case V41EnumDefine.EEditFlag.None
                    Return V74EnumDefine.EEditFlag.None
                Case V41EnumDefine.EEditFlag.Add
                    Return V74EnumDefine.EEditFlag.Add
                Case V41EnumDefine.EEditFlag.Change
                    Return V74EnumDefine.EEditFlag.Change
                Case V41EnumDefine.EEditFlag.Delete
                    Return V74EnumDefine.EEditFlag.Delete
                Case V41EnumDefine.EEditFlag.Soft
                    Return V74EnumDefine.EEditFlag.Soft
                Case V41EnumDefine.EEditFlag.NameChange
                    Return V74EnumDefine.EEditFlag.NameChange
                Case V41EnumDefine.EEditFlag.NameCheck
                    Return V74EnumDefine.EEditFlag.NameCheck
            End Select
        End Function

    End Class

End Namespace
