' Translates a V42 edit flag into the V70 edit flag of the same name, matching each of the seven
' listed members case by case.
#Region "Imports"
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
#End Region
Namespace V42toV70.Common

Public Class CCommon

#Region "Function"

# Region "GetEditFlag"
    ''' <summary>
    ''' GetEditFlag
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV70.Device.Common.CEnumDefine.EEditFlag

        ' eResult is never assigned, so it keeps the zero value of the V70 enum.
        Dim eResult As DataObjectV70.Device.Common.CEnumDefine.EEditFlag
        ' Matching is by member name rather than numeric value, so the mapping holds even if the
        ' two enums number their members differently.
        Select Case objEditFlag
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        ' Reached only for a V42 value outside the seven cases, such as an undefined number cast
        ' to the enum; the result is then the zero-valued V70 flag.
        Return eResult
    End Function
#End Region

#End Region

End Class
End Namespace
