' Provides helpers for migrating v2.3 data: one maps each v2.3 edit flag to the v4.2 flag of the
' same name, the other turns a setting string into a Boolean with an empty string treated as
' False.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Namespace V23toV42.Common
Public Class CCommon

    ''' <summary>
    ''' EditFlagの変換
    ''' </summary>
    ''' <param name="objEditFlag">変換元とObjEditFlag</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag
        ' Nothing here is the enum's default zero value, which is what comes back for any v2.3
        ' flag not listed below.
        Dim enumEdit As v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag = Nothing
        ' Matching is by member name, so the numbers behind the two enums may differ without
        ' breaking the mapping.
        Select Case objEditFlag
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                enumEdit = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                enumEdit = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                enumEdit = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                enumEdit = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                enumEdit = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                enumEdit = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                enumEdit = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return enumEdit
    End Function

    ''' <summary>
    ''' V2.3からの移行の際に、Boolean型の値を変換する
    ''' </summary>
    ''' <param name="strParam">string</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(strParam As String) As Boolean
        Dim bResult As Boolean

        ' In VB a Nothing string also equals "", so a missing value gives False instead of
        ' reaching CBool.
        If strParam = "" Then
            bResult = False
        Else
            ' CBool accepts True or False in any letter case and numeric text, for example "1"
            ' gives True and "0" gives False; any other text throws InvalidCastException.
            bResult = CBool(strParam)
        End If
        Return bResult
    End Function
End Class
End Namespace
