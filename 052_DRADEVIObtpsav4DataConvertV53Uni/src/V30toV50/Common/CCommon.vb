' Converts single values from the V30 data objects into their V50 form for the per-object
' converters: GetEditFlag maps edit flags and ChengeBoolean turns a stored setting string into a
' Boolean.
Option Strict On

Imports System
Imports V30EnumDefine = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports V50EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine

Namespace V30toV50.Common
    ''' <summary>
    ''' 変換共通処理クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' Seven members map one to one by name; any other source value matches no Case and reaches
        ''' the final Return, which yields the V50 enum's default value because enmResultEF is never
        ''' assigned.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As V30EnumDefine.EEditFlag) As V50EnumDefine.EEditFlag
            Dim enmResultEF As V50EnumDefine.EEditFlag
            Select Case objEditFlag
                Case V30EnumDefine.EEditFlag.Modified
                    Return V50EnumDefine.EEditFlag.Modified
                Case V30EnumDefine.EEditFlag.Appended
                    Return V50EnumDefine.EEditFlag.Appended
                Case V30EnumDefine.EEditFlag.Deleted
                    Return V50EnumDefine.EEditFlag.Deleted
                Case V30EnumDefine.EEditFlag.Registered
                    Return V50EnumDefine.EEditFlag.Registered
                Case V30EnumDefine.EEditFlag.NotRegistered
                    Return V50EnumDefine.EEditFlag.NotRegistered
                Case V30EnumDefine.EEditFlag.OnError
                    Return V50EnumDefine.EEditFlag.OnError
                Case V30EnumDefine.EEditFlag.OnErrorDuplicate
                    Return V50EnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return enmResultEF
        End Function

        ''' <summary>
        ''' 文字列をブーリアン型にして返す
        ''' </summary>
        ''' <param name="strParam">判断する文字列</param>
        ''' <returns>指定された値に対するブール値</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string also compares equal to "", so both give False instead of
            ' reaching CBool, which throws on empty text.
            If strParam = "" Then
                Return False
            Else
                ' CBool reads "True"/"False" in any letter case and numeric text ("0" gives False,
                ' "1" gives True); any other text throws InvalidCastException to the caller.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
