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
        ' A value with no Case below leaves the result at the enum's default (zero) value. A flag
        ' added to the source enum needs its own Case here.
        Dim enmEditFlag As v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.EditDelete
                enmEditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditDelete
            Case CEnumDefine.EEditFlag.EditModify
                enmEditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditModify
            Case CEnumDefine.EEditFlag.EditNew
                enmEditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditNew
            Case CEnumDefine.EEditFlag.EditOriginal
                enmEditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditOriginal
            Case CEnumDefine.EEditFlag.EditPrivate
                enmEditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditPrivate
            Case CEnumDefine.EEditFlag.EditRecovery     '20120403
                enmEditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditRecovery '20120403
            Case CEnumDefine.EEditFlag.EditReset    '20120604
                enmEditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditReset    '20120604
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
            ' A Nothing string also ends up here, because VB's = operator treats Nothing as equal
            ' to an empty string.
            blnReturn = False
        Else
            ' CBool accepts "True"/"False" in any letter case and numeric text ("0" gives False,
            ' "3" gives True). Any other text throws InvalidCastException.
            blnReturn = CBool(strParam)
        End If
        Return blnReturn
    End Function
#End Region

End Class
End Namespace
