' Holds helpers shared by the V3.2-to-V4.1 conversions. One translates an edit flag between the
' two object models' enums, and one turns text into a Boolean, with empty text read as False.
Option Explicit On
Option Strict Off

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V32toV41.Common

    ''' <summary>
    ''' <para>V3.2情報構造→V4.0変換時に共通利用する関数ライブラリー</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon


        ''' <summary>
        ''' <para>編集フラグ変換処理</para>
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ</param>
        ''' <returns>編集フラグ列挙型</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetEditFlag( _
        ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag _
        ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

            ' Each V3.2 flag maps to the V4.1 member of the same name. Any value outside these
            ' seven cases reaches End Function without a Return, so the function gives the V4.1
            ' enum's default value.
            Select Case objEditFlag
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' An empty string, and also Nothing, since Visual Basic compares Nothing equal to "",
            ' returns False before CBool is reached.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric text where any
            ' non-zero number gives True; other text raises an InvalidCastException to the caller.
            Return CBool(strParam)

        End Function
    End Class
End Namespace
