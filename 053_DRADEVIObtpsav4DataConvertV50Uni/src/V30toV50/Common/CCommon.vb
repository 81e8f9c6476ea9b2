Imports Microsoft.VisualBasic

Namespace V30toV50.Common
Public Class CCommon

#Region "Shared Function"
    ''' <summary>変換処理(V3.0→5.0) EEditFlag</summary>
    ''' <param name="objEditFlag">V3.0変換元</param>
    ''' <returns>V5.0 変換先</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

        ' Left unassigned, so a V3.0 value not matched by any Case falls through to the default
        ' value of the V5.0 enumeration.
        Dim objReturn As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return objReturn

    End Function

    ''' <summary>Return Boolean Data.(V3.0)Boolean Type is not support on Access2000(using jet4)</summary>
    ''' <param name="strParam">変換元</param>
    ''' <returns>変換先</returns>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' VB string comparison treats Nothing as equal to "", so both Nothing and an empty string
        ' return False.
        If strParam = "" Then
            Return False
        Else
            ' CType accepts "True" or "False" in any letter case, and numeric text where zero is
            ' False and any other number is True; any other text raises InvalidCastException.
            Return CType(strParam, Boolean)
        End If
    End Function

#End Region


End Class
End Namespace
