' Tracks one text field's edit state. Equals records whether every compared value matched, and
' CheckState records whether the field is to be written back. Compare blanks the edited text on
' the first mismatch; Move copies the edited text to a list value only when Checked.
Imports System.Windows.Forms

Namespace GUI.Setting.Authentication.Parameter
    Public Class CTextBox

        '!
        '! メンバ変数
        '!
        Private myCheckState As CheckState = CheckState.Unchecked
        Private myEquals As Boolean = True

        '!
        '! プロパティ
        '!

        '//*** 確定/未確定
        Public Property CheckState() As CheckState
            Get
                CheckState = myCheckState
            End Get
            Set(ByVal Value As CheckState)
                myCheckState = Value
            End Set
        End Property

        '//*** 判定（一致:TRUE/不一致:FALSE）
        Public Property Equals() As Boolean
            Get
                Equals = myEquals
            End Get
            Set(ByVal Value As Boolean)
                myEquals = Value
            End Set
        End Property

        '//*** 有効/無効
        Public ReadOnly Property Enabled() As Boolean
            Get
                ' Mirrors Equals: the field reads as enabled only while all compared values have
                ' matched.
                Enabled = myEquals
            End Get
        End Property

        '!
        '! 機能　：リストとの比較（不一致箇所を未確定にする）
        '!
        '! 機能説明：引数との比較を行い、不一致の場合Equal＝Falseにする
        '!
        '! 返り値：なし
        '! 引　数：准備データ
        '!       ：リストデータ
        '! 備　考：なし
        '!
        Public Sub Compare(ByRef strEdit As String, ByVal strList As String)
            ' A mismatch sticks: edit "abc" against list "abc" stays; against "xyz" the edit
            ' becomes empty and Equals False; a later "abc" is skipped.
            If Me.myEquals = True AndAlso strList <> strEdit Then
                strEdit = ""
                Me.myEquals = False
            End If
        End Sub

        '!
        '! 機能　：リストへの移動
        '! 機能説明：
        '!
        '! 返り値：なし
        '! 引　数：准備データ
        '!       ：リストデータ
        '! 備　考：なし
        '!
        Public Sub Move(ByRef strEdit As String, ByRef strList As String)
            If Me.myCheckState = CheckState.Checked Then strList = strEdit
        End Sub

    End Class
End Namespace
