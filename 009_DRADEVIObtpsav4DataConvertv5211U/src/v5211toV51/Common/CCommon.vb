' Holds shared helpers for the v5211-to-v51 converters. GetEditFlag maps each listed v5211 edit
' flag to the v51 member of the same name. ConvertFunctionLimitv5211toV51forPrint turns a v5211
' function-limit string into a v51 one, taking the colour decision from the application options.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace v5211toV51.Common

    Public Class CCommon

#Region " データコピーアプリ用EditFlag取得メソッド "

        ''' <summary>
        ''' データコピーアプリ用EditFlag取得メソッド
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) _
                                                                                    As DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            ' Each case maps one member to the member of the same name, so a flag added to either
            ' enumeration needs its own case here.
            Select Case objEditFlag
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified

                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended

                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered

                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError

                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate


            End Select

        End Function

#End Region

#Region " 機能制限変換関数 v5211→v51 for Print, Etc Common "

        ''' <summary>
        ''' 機能制限変換関数 v5211→v51 for Print, Etc Common
        ''' </summary>
        Public Shared Function ConvertFunctionLimitv5211toV51forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String

            'オフの時はオフを返す
            If "Off".Equals(source) Then
                '以降、判定しません
                Return "Off"
            End If

            '認証ユーザーからコピーする場合

            If oAppOption.BulkFunctionConvertTrueIsColor = True Then

                'カラー可
                Return "All"

            Else

                ' Any source other than "Off", including Nothing or an unrecognised string, ends
                ' up as "All" or "BlackOnly". The source text is consulted only for the "Off"
                ' test, so a source of "BlackOnly" still becomes "All" when the colour option is
                ' True. oAppOption is read only on this path, so it may be Nothing when source is
                ' "Off".
                Return "BlackOnly"

            End If

        End Function

#End Region

    End Class
End Namespace
