' Provides helper conversions shared by the V51-to-V61 converters. One maps the V51 edit-flag
' enumeration onto the V61 one. The other adjusts a function-limit string for monochrome devices.
' Both are shared functions that keep no state.
#Region " Option "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports "

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V61
Imports DRADEVIO.bt.psa.v4.DataConvertV61.DataConvertInterface.UnityToUnity

#End Region

'***********************************************************************
'| システム名    : bt-solutions
'| サブシステム名: PrintSupport
'| プログラム名  : V51⇒V61データコンバート関連クラス群
'|                 データオブジェクト：共通関連ユーティリティクラス
'***********************************************************************
Namespace V51toV61.Common

    Public Class CCommon

#Region " Publicメンバー "

        ''' <summary>
        ''' V51の「CEditFlag」を「V61の型」に変換
        ''' </summary>
        ''' <param name="objEditFlag">V51の「CEditFlag」型</param>
        ''' <returns>V61の「EEditFlag」型</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

            ' Maps each V51 flag to the V61 member of the same name. Appended, Registered, Deleted
            ' and Modified are the values handled, and any other value falls through to Case Else.
            Select Case objEditFlag
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                ' Any V51 value not listed above becomes Registered.
                Case Else
                    ' ※ここは来ない、想定外のため、Noneの変換結果を返却する。
                    Return CEnumDefine.EEditFlag.Registered
            End Select

        End Function

        ''' <summary>
        ''' モノクロ機向けに機能制限の設定値を変換
        ''' </summary>
        ''' <param name="source">変換元の設定値</param>
        ''' <returns>変換後の設定値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String

            ' Nothing yields an empty string rather than a limit value, so callers must accept ""
            ' as a result.
            If source Is Nothing Then Return ""

            ' Matching is case-sensitive under the default binary Option Compare, so "all" is
            ' treated as unknown and becomes "Off".
            Select Case source
                Case "All"
                    Return source
                ' For a monochrome device the black-only restriction is expressed as "All". For
                ' example, "BlackOnly" returns "All".
                Case "BlackOnly"
                    Return "All"
                Case "Off"
                    Return source
                ' Any other text, including an empty string, maps to "Off".
                Case Else
                    Return "Off"
            End Select

        End Function

#End Region

    End Class

End Namespace
