Imports System.Xml.Serialization

Namespace V23toV65.Common
Public Class CCommon

    ''' <summary>
    ''' A value not listed here falls out of the Select, and the function then returns the default
    ''' (zero) value of the V65 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Add
                Return psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Add
            Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.None
                Return psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.None
            Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Change
                Return psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Change
            Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Delete
                Return psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Delete
            Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoHost
                Return psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NoHost
            Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.HostErr
                Return psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.HostErr
            Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Create_Local_Err
                Return psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Create_Local_Err
        End Select
    End Function

    ''' <summary>
    ''' Both an empty string and Nothing give False, because VB compares Nothing as equal to "".
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        ' CBool accepts "True" or "False" in any case, and numeric text where "0" is False and "2"
        ' is True. Any other text throws InvalidCastException.
        Return CBool(strParam)
    End Function
End Class
End Namespace
