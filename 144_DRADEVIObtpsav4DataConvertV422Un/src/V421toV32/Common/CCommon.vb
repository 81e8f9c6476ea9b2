' Maps each V421 edit flag value to the V32 value of the same name, through one case for each of
' the seven listed members.
Imports DRADEVIO.bt.psa.v3

Namespace V421toV32.Common
    Public Class CCommon
        ''' <summary>
        '''  EditFlagの変換     
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV32.Device.Common.CEnumDefine.EEditFlag
            ' Starts at the enum's default value, which is returned unchanged for any source value
            ' not matched below.
            Dim EditFlgV32 As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            ' Matching is by member rather than by number, so the mapping stays correct even if
            ' the two enums give a member different underlying values.
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                    EditFlgV32 = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                    EditFlgV32 = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                    EditFlgV32 = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                    EditFlgV32 = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    EditFlgV32 = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                    EditFlgV32 = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    EditFlgV32 = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return EditFlgV32

        End Function

    End Class
End Namespace
