' Shared helpers for the V3.1-to-V5.0 conversion. GetEditFlag maps an edit flag enum member to the
' V5.0 member of the same name, and ChengeBoolean turns a string setting into a Boolean.
Imports DRADEVIO.bt.psa.v4


Namespace V31toV50.Common
Public Class CCommon


    ''' <summary>
    ''' EEditFlag情報を取得
    ''' </summary>
    ''' <param name="objEditFlag">編集情報</param>
    ''' <returns>EEditFlag</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag _
     ) As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
    
        Dim objRtnEditFlag As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven listed V3.1 members maps to its namesake by name; any other value
        ' falls through to the final Return.
        Select Case objEditFlag
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        ' This is reached only for unmatched values; objRtnEditFlag is never assigned, so the
        ' enum's zero value is returned.
        Return objRtnEditFlag
    End Function


    ''' <summary>
    ''' 	CString から CBooleanString ( Boolean ) へ変換する
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In Visual Basic, Nothing compares equal to an empty string, so both Nothing and "" give
        ' False.
        If strParam = "" Then
            ChengeBoolean = False
        Else
            ' CBool accepts text such as "True" or "false" and numeric strings, so "0" gives False
            ' and "5" gives True; any other text throws InvalidCastException.
            ChengeBoolean = CBool(strParam)
        End If

    End Function

End Class
End Namespace
