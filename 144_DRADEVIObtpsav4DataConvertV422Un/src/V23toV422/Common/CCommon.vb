' Shared helpers for V2.3 to V4.2.2 conversion: one maps the edit-flag enum member by member, and
' the other turns a string into a Boolean, reading an empty string as False.
Namespace V23toV422.Common
''' <summary>
'''Common全般を管理するクラス
''' </summary>
''' <remarks></remarks>
Public Class CCommon
    ''' <summary>
    ''' UnityV23の編集フラグ取得処理
    ''' </summary>
    ''' <param name="objEditFlag">UnityV23の編集フラグ</param>
    ''' <returns>UnityV4.2.2の編集フラグ</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag
        ' Declared without a value, so it starts at the V4.2.2 enum's zero value; that value is
        ' returned for any V2.3 flag not matched below.
        Dim objAns As V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag

        ' Seven members are mapped one to one by name; for example, a V2.3 Deleted flag becomes
        ' V4.2.2 Deleted. With no Case Else, an unlisted value falls through to the default above.
        Select Case objEditFlag
            Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                objAns = V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                objAns = V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                objAns = V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                objAns = V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                objAns = V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                objAns = V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                objAns = V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return objAns

    End Function


    ''' <summary>
    ''' UnityV23のBoolean型変換処理
    ''' </summary>
    ''' <param name="strParam">変換対象になる文字列</param>
    ''' <returns>CBoolに変換されたBoolean型データ</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim boolAns As Boolean

        ' In Visual Basic, comparing to "" is also True for a Nothing string, so both Nothing and
        ' empty strings give False without reaching CBool.
        If strParam = "" Then
            boolAns = False
        Else
            ' CBool accepts "True"/"False" in any case and numeric text, where "0" gives False and
            ' "1" gives True; any other text throws InvalidCastException to the caller.
            boolAns = CBool(strParam)
        End If
        Return boolAns

    End Function
End Class
End Namespace
