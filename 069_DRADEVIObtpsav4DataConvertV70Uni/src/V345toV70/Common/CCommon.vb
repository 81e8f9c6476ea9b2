' Maps the edit-state flag of the V345 data objects onto the V70 enumeration by matching names, so
' converters can carry an entry's edit state across.
Imports DataObjectV345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports ConverterV70 = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V345toV70
Imports DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70

Namespace V345toV70.Common
Public Class CCommon

    ''' <summary>
    ''' Returns the V70 flag of the same name for OnError, Appended, Deleted, Modified and
    ''' Registered; a value that matches none of the cases reaches End Function without a Return, so
    ''' the default value of the V70 enum is returned.
    ''' </summary>
    Public Shared Function GetEditFlag( _
        ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) _
        As DataObjectV70.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case Is = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
            Case Is = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
            Case Is = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case Is = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
            Case Is = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Is = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Is = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select

    End Function

End Class
End Namespace
