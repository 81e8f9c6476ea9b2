' Shared helpers for the V3.1-to-V4.0 converters. GetEditFlag maps the V3.1 edit-state enum onto
' the V4.0 enum member with the same name, and ChengeBoolean turns the string flags of V3.1
' settings into Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V31toV40.Common
Public Class CCommon
    ''' <summary>
    ''' データ状態取得(DataObject)
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks>UnityMgtV32用に新規作成</remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        ' Stays unassigned when objEditFlag matches none of the seven cases, so such a value comes
        ' back as the V4.0 enum's zero value.
        Dim enmRev As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                enmRev = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                enmRev = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                enmRev = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended

            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                enmRev = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                enmRev = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted

            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                enmRev = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                enmRev = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

        End Select

        Return enmRev
    End Function

    ''' <summary>
    ''' Empty text gives False, and so does Nothing, because VB compares it equal to "". Any other
    ''' text goes through CBool: "True" or "False" in any letter case works, and numbers work as
    ''' well ("0" gives False, "1" gives True). Other text such as "yes" throws
    ''' InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim bRev As Boolean

        If strParam = "" Then
            bRev = False
        Else
            bRev = CBool(strParam)
        End If

        Return bRev
    End Function

End Class
End Namespace
