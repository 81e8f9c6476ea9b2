' Holds shared helpers for turning colour device settings into monochrome ones.
' ConvertFunctionLimitForMonochrom maps one function-limit string (such as a copy or print
' permission) to a value that makes sense without colour. GetEditFlag passes the listed edit-flag
' members through unchanged. The user-authentication converters call
' ConvertFunctionLimitForMonochrom once per field and write the result back into the same object.
Imports DRADEVIO.bt.psa.v4.DataObjectV60

Namespace AllToMonochrom.Common
    ' 機能：ＢＤＬ固有機能（共通）をカラーからモノクロへ変更するクラス
    ''' <summary>
    ''' 機能：ＢＤＬ固有機能（共通）をカラーからモノクロへ変更するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ' 機能：EEditFlag を返す
        '
        ' 返値：EEditFlag 
        '
        ' 機能説明：EEditFlag を返す
        ''' <summary>
        ''' EEditFlag を返す
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As Device.Common.CEnumDefine.EEditFlag) _
                                     As Device.Common.CEnumDefine.EEditFlag

            ' Each listed case returns the same enumeration member it matched, so a matched flag
            ' leaves the edit state of the item as it was.
            Select Case (objEditFlag)
                Case Device.Common.CEnumDefine.EEditFlag.Appended
                    Return Device.Common.CEnumDefine.EEditFlag.Appended

                Case Device.Common.CEnumDefine.EEditFlag.Registered
                    Return Device.Common.CEnumDefine.EEditFlag.Registered

                Case Device.Common.CEnumDefine.EEditFlag.Registered
                    Return Device.Common.CEnumDefine.EEditFlag.Registered

                Case Device.Common.CEnumDefine.EEditFlag.OnError
                    Return Device.Common.CEnumDefine.EEditFlag.OnError

                Case Device.Common.CEnumDefine.EEditFlag.Registered
                    Return Device.Common.CEnumDefine.EEditFlag.Registered

                Case Device.Common.CEnumDefine.EEditFlag.Modified
                    Return Device.Common.CEnumDefine.EEditFlag.Modified

                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return Device.Common.CEnumDefine.EEditFlag.Deleted

                Case Else

            End Select
        End Function

        ' 機能：Enable** の値を Black Only の時に All へ変換する
        '
        ' 返値：String
        '
        ' 機能説明：Black Only を All へ変換する
        ''' <summary>
        ''' Black Only を All へ変換
        ''' </summary>
        ''' <param name="source">変換元 2.0機能のFunctionLimitのEnable**の１つ</param>
        ''' <param name="bBlackToAll"></param>
        ''' <returns>変換先 2.0機能のFunctionLimitのEnable**の１つ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, ByVal bBlackToAll As Boolean) As String

            ' A missing value becomes an empty string rather than "Off", so callers that write the
            ' result back get a non-null string in place of Nothing.
            If (source Is Nothing) Then
                Return ("")
            End If

            Select Case source

                Case "All"
                    Return (source)

                ' When bBlackToAll is False this case returns nothing itself and control falls out
                ' of the Select to the final Return. Traced: ("BlackOnly", True) gives "All", and
                ' ("BlackOnly", False) gives "Off".
                Case "BlackOnly"
                    If bBlackToAll = True Then
                        Return ("All")
                    End If

                Case "Off"
                    Return (source)

                Case Else

                    ' Any unrecognised string, including an empty one or a different casing such
                    ' as "all", is turned into "Off".
                    Return ("Off")

            End Select

            ' Only the "BlackOnly" case with bBlackToAll False reaches this line, so black-only
            ' permission is removed when the option does not widen it to All.
            Return "Off"

        End Function

    End Class

End Namespace
