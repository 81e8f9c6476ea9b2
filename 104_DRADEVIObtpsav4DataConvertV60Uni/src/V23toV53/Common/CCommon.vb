Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V23toV53.Common
''' <summary>
''' ConvertÅ¤Common
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    ''' <summary>
    ''' Get triÄÛÌe©Ì
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        'üÁÚðó¯æè
        Select Case objEditFlag
            ' Each v2.3 member maps to the v5.3 member of the same name, not to the same number,
            ' so the mapping holds even if the two enums number their members differently.
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' A value outside these seven cases matches no Case. The function then ends
                ' without a Return and gives the default of the v5.3 EEditFlag, the value 0.
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

        End Select
    End Function

    ''' <summary>
    ''' StringðTRUEAFALSE Booleanð
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' VB compares Nothing as equal to "", so both an empty string and Nothing give False
        ' instead of reaching CBool.
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts "True" or "False" in any letter case, as well as numeric strings. For
            ' example, "true" gives True, "0" gives False and "5" gives True. Other text throws
            ' InvalidCastException.
            Return CBool(strParam)
        End If
    End Function

End Class
End Namespace
