' Holds a set of device mode values as strings and turns some of them into typed answers.
' GetZenkakuMode and IsEnabledZenkaku both read MODE018_0, IsSecurity reads Security and
' IsPasswordAgreement reads MODE469_4. Copy gives a separate instance holding the same nine
' values.
Namespace Auth.Data.Info

    Public Class CAutnDeviceInformation
        '---------------------------------------------------------------------------------'
        '   メンバ変数定義
        '---------------------------------------------------------------------------------'
        ' 連数字機能
        Public N1 As String

        ' メンテ関連
        Public KM As String

        ' 日付表示形式(-)
        Public N2 As String

        ' ProjectコードとDevice
        Public MODE018_0 As String

        ' MODE350_6
        Public MODE350_6 As String

        ' クライアントアクセス設定
        Public MODE380_2 As String

        ' クライアントアクセス設定
        Public MODE380_6 As String

        ' SECURITY設定機能
        Public Security As String = "0"

        ' パスワード一致
        Public MODE469_4 As String = "0"

        ' ----------------------------------------------
        ' データコピー
        ' ----------------------------------------------
        Public Function Copy() As CAutnDeviceInformation
            ' Every field is assigned, including Security and MODE469_4, so a copy keeps the
            ' source's flags rather than the "0" initial values.
            Dim objAutnDeviceInformation As New CAutnDeviceInformation
            With objAutnDeviceInformation
                .N1 = Me.N1
                .KM = Me.KM
                .N2 = Me.N2
                .MODE018_0 = Me.MODE018_0
                .MODE350_6 = Me.MODE350_6
                .MODE380_2 = Me.MODE380_2
                .MODE380_6 = Me.MODE380_6
                .Security = Me.Security
                .MODE469_4 = Me.MODE469_4
            End With
            Return objAutnDeviceInformation

        End Function

        ' ----------------------------------------------
        ' 全角モード取得
        ' ----------------------------------------------
        Public Function GetZenkakuMode() As Integer
            Dim intRtn As Integer
            ' Maps "0" to 0 and "1" to 1. "2", Nothing, "" and any other text all give -1, so this
            ' result alone can't tell "2" from an unknown value.
            Select Case Me.MODE018_0
                Case "0"
                    intRtn = 0
                Case "1"
                    intRtn = 1
                Case "2"
                    intRtn = -1
                Case Else
                    intRtn = -1
            End Select

            Return intRtn
        End Function

        ' ----------------------------------------------
        ' 全角モード有効状態取得
        ' ----------------------------------------------
        Public Function IsEnabledZenkaku() As Boolean
            Dim bolRtn As Boolean
            ' True only for "0", which is exactly the case where GetZenkakuMode returns 0. Every
            ' other value, including "1" and "2", gives False.
            Select Case Me.MODE018_0
                Case "0"
                    bolRtn = True
                Case "1"
                    bolRtn = False
                Case "2"
                    bolRtn = False
                Case Else
                    bolRtn = False
            End Select
            Return bolRtn

        End Function

        ' ----------------------------------------------
        ' セキュリティ使用フラグ取得
        ' ----------------------------------------------
        Public Function IsSecurity() As Boolean
            ' Security starts as "0", so a new instance reports False until "1" is stored.
            If Me.Security = "1" Then
                Return True
            Else
                Return False
            End If
        End Function

        ' ----------------------------------------------
        ' パスワード一致フラグ取得
        ' ----------------------------------------------
        Public Function IsPasswordAgreement() As Boolean
            ' Same rule as IsSecurity, applied to MODE469_4: only "1" gives True, and the "0"
            ' initial value gives False.
            If Me.MODE469_4 = "1" Then
                Return True
            Else
                Return False
            End If
        End Function
    End Class
End Namespace
