' Tracks whether a text value stays the same across compared entries, and whether the user has
' ticked it for writing back. Compare blanks the edit value and latches Equals to False on the
' first mismatch; Move copies the edit value to the list value only while CheckState is Checked.
Namespace GUI.Setting.Authentication.Parameter
''' <summary>
''' テキスト入力欄の編集状態を保持する
''' </summary>
''' <remarks></remarks>
Public Class CTextBox
    ''' <summary>
    ''' Starts Unchecked, so Move copies nothing until the state is set to Checked.
    ''' </summary>
    Private myCheckState As CheckState = CheckState.Unchecked
    ''' <summary>
    ''' Starts True; only Compare or the setter changes it.
    ''' </summary>
    Private myEquals As Boolean = True

    '-------------------------------------------------------------------------------
    '　機能：チェック状態にアクセスするプロパティを定義
    '　引数：なし
    '　戻値：チェック状態
    '-------------------------------------------------------------------------------
    Public Property CheckState() As CheckState
        Get
            Return myCheckState
        End Get
        Set(ByVal Value As CheckState)
            myCheckState = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：編集状態にアクセスするプロパティを定義
    '　引数：なし
    '　戻値：True - 変化なし　False - 変化あり
    '-------------------------------------------------------------------------------
    Public Property Equals() As Boolean
        Get
            Return myEquals
        End Get
        Set(ByVal Value As Boolean)
            myEquals = Value
        End Set
    End Property

    Public ReadOnly Property Enabled() As Boolean
        Get
            ' Enabled returns the same field as Equals.
            Return myEquals
        End Get
    End Property

    '-------------------------------------------------------------------------------
    '　機能：編集値と一覧の値を比較し、異なる場合は編集値を空にする
    '　引数：strEdit - 編集値　strList - 一覧の値
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Public Sub Compare(ByRef strEdit As String, ByVal strList As String)
        ' Once myEquals is False this check is skipped, so a blanked edit value stays blank.
        ' Example: comparing edit "a" against list "a" keeps it; then comparing against "b" sets
        ' it to "" and myEquals to False; a later "c" is not compared.
        If myEquals AndAlso strList <> strEdit Then
            strEdit = ""
            myEquals = False
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：チェックされている場合、編集値を一覧の値に反映する
    '　引数：strEdit - 編集値　strList - 一覧の値
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Public Sub Move(ByRef strEdit As String, ByRef strList As String)
        ' Indeterminate and Unchecked both leave strList untouched.
        If myCheckState = CheckState.Checked Then
            strList = strEdit
        End If
    End Sub
End Class
End Namespace
