' Shared helpers for the V32-to-V74 converters. One maps a V32 edit flag to the V74 enum member of
' the same name, and the other turns V32 text flags into Booleans.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV74.Common
Public Class CCommon

#Region "CCommonの拡張"
    ''' <summary>
    ''' EEditFlagを変換する
    ''' </summary>
    ''' <param name="objEditFlag">EEditFlagはオブジェクト</param>
    ''' <returns>EEditFlagを返す</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag
        ' This variable is never assigned, so any V32 flag not matched below returns the V74
        ' enum's default value, zero.
        Dim enmEditFlag As v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
            Case CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
            Case CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
            Case CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return enmEditFlag
    End Function

    ''' <summary>
    ''' 文字列をBoolに変換する
    ''' </summary>
    ''' <param name="strParam">文字列True False</param>
    ''' <returns>Trueの場合は、Trueを返す</returns>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim blnReturn As Boolean
        '文字が空の場合
        If strParam = "" Then
            blnReturn = False
        Else
            ' CBool accepts "True" or "False" in any letter case and numeric text, where zero
            ' gives False and any other number gives True. Any other text throws
            ' InvalidCastException.
            blnReturn = CBool(strParam)
        End If
        Return blnReturn
    End Function
#End Region

End Class
End Namespace
