' Merges the values of several list entries into one edit object for bulk editing, then copies
' edited values back to each entry. Compare is called once per entry against the shared edit
' object: while values agree nothing changes, and at the first mismatch a part is marked not equal
' and its edit text is replaced. For check boxes the state also becomes Indeterminate. Move is
' then called per entry and writes edit values back only for parts not left Indeterminate (or, for
' CComboBox, only when Checked). CBoxLimitSetting applies this to the box-number limit through a
' CLimitBox.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth

Namespace GUI.Setting.Authentication.Parameter

    Public Class CBoxLimitSetting

        ''' <summary>
        ''' Holds the merge state for the box-number limit; assigning a new object through BoxLimit
        ''' discards what earlier Compare calls recorded.
        ''' </summary>
        Private myBoxLimit As New CLimitBox
        ''' <summary>
        ''' Starts False, so Move copies nothing until the caller turns it on.
        ''' </summary>
        Private myExecuteBoxLimitSetting As Boolean = False

        ''' <summary>
        ''' Equalsプロパティ
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Equals As Boolean
            Get
                ' True only while neither the on/off flag nor the limit text of any compared entry
                ' has differed from the edit object.
                Return myBoxLimit.Equals
            End Get
        End Property

        ''' <summary>
        ''' BoxLimitプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxLimit As CLimitBox
            Get
                Return myBoxLimit
            End Get
            Set(ByVal value As CLimitBox)
                myBoxLimit = value
            End Set
        End Property

        ''' <summary>
        ''' ExecuteBoxLimitSettingプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExecuteBoxLimitSetting() As Boolean
            Get
                Return myExecuteBoxLimitSetting
            End Get
            Set(ByVal value As Boolean)
                myExecuteBoxLimitSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 追加編集判定処理
        ''' </summary>
        ''' <param name="objEdit">比較処理編集</param>
        ''' <param name="objList">比較処理リスト</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting)
            ' The edit object's limit members are passed by reference, so CLimitBox can overwrite
            ' the edit limit text with "0" on a mismatch.
            myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
        End Sub
        ''' <summary>
        ''' Same merge as the track overload, reading the user setting's box-number limit.
        ''' </summary>
        Public Sub Compare(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting)
            myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
        End Sub

        ''' <summary>
        ''' 編集ボタンチェック時リストへの反映処理
        ''' </summary>
        ''' <param name="objEdit">比較処理編集</param>
        ''' <param name="objList">比較処理リスト</param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting)
            ' Both Move overloads skip the copy entirely unless ExecuteBoxLimitSetting was set.
            If (myExecuteBoxLimitSetting) Then
                myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
            End If
        End Sub
        Public Sub Move(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting)
            If (myExecuteBoxLimitSetting) Then
                myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Tracks one Boolean setting across compared entries: Unchecked means all entries agreed so
    ''' far, Indeterminate means at least one differed.
    ''' </summary>
    Public Class CCheckBox
        Private myCheckState As CheckState = CheckState.Unchecked
        Private myEquals As Boolean = True

        '
        ' Equalsプロパティ
        '
        Public Property Equals As Boolean
            Get
                Return myEquals
            End Get
            Set(ByVal value As Boolean)
                myEquals = value
            End Set
        End Property

        ''' <summary>
        ''' CheckStateプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CheckState As CheckState
            Get
                Return myCheckState
            End Get
            Set(ByVal value As CheckState)
                myCheckState = value
            End Set
        End Property

        ''' <summary>
        ''' 追加編集判定処理
        ''' </summary>
        ''' <param name="blnEdit">対応するリストのチェックボックスの状態</param>
        ''' <param name="blnList">対応する編集のチェックボックスの状態</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef blnEdit As Boolean, ByVal blnList As Boolean)
            ' Once Indeterminate, Compare never sets the state back, so later matching entries
            ' cannot undo a mismatch. A Checked state set by the caller is left as is.
            If myCheckState = CheckState.Unchecked Then
                If blnList <> blnEdit Then
                    myCheckState = CheckState.Indeterminate
                    myEquals = False
                Else
                    ' チェックボックスの処理は不要
                End If
            End If
        End Sub

        ''' <summary>
        ''' 追加編集判定処理
        ''' </summary>
        ''' <param name="blnEdit">対応するリストのチェックボックスの状態</param>
        ''' <param name="blnList">対応する編集のチェックボックスの状態</param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            ' Indeterminateでなければリストに反映する
            If myCheckState <> CheckState.Indeterminate Then
                ' Both Unchecked and Checked copy the edit value, so only a mixed value is kept
                ' per entry.
                blnList = blnEdit
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Unlike CCheckBox, Compare never changes the check state here; the caller sets it, and only
    ''' Checked lets Move copy.
    ''' </summary>
    Public Class CComboBox

        Private myCheckState As CheckState = CheckState.Unchecked
        Private myEquals As Boolean = True

        ''' <summary>
        ''' CheckStateプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CheckState As CheckState
            Get
                Return myCheckState
            End Get
            Set(ByVal value As CheckState)
                myCheckState = value
            End Set
        End Property

        ''' <summary>
        ''' Equalsプロパティ
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Equals As Boolean
            Get
                Return myEquals
            End Get
            Set(ByVal value As Boolean)
                myEquals = value
            End Set
        End Property


        ''' <summary>
        ''' 追加編集判定処理
        ''' </summary>
        ''' <param name="strEdit">対応するリストのチェックボックスの状態</param>
        ''' <param name="strList">対応する編集のチェックボックスの状態</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef strEdit As String, ByRef strList As String)
            ' The first mismatch blanks the edit text and clears Equals, after which further calls
            ' do nothing. For example, an edit of "A" compared with entries "B" then "A" ends with
            ' "" and Equals False.
            If myEquals AndAlso strList <> strEdit Then
                strEdit = ""
                myEquals = False
            End If
        End Sub

        ''' <summary>
        ''' 追加編集判定処理
        ''' </summary>
        ''' <param name="strEdit">[対象]編集データのテキストボックスの文字列</param>
        ''' <param name="strList">[出力]リストのテキストボックスの文字列</param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef strEdit As String, ByRef strList As String)
            If myCheckState = CheckState.Checked Then
                strList = strEdit
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Pairs an on/off flag with its limit text; Equals is the And of both parts.
    ''' </summary>
    Public Class CLimitBox
        Private myCheckBox As New CCheckBox
        Private myTextBox As New CTextBox

        ''' <summary>
        ''' Equalsプロパティ
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Equals As Boolean
            Get
                Return myCheckBox.Equals And myTextBox.Equals
            End Get
        End Property

        ''' <summary>
        ''' CheckStateプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CheckState As CheckState
            Get
                Return myCheckBox.CheckState
            End Get
            Set(ByVal value As CheckState)
                myCheckBox.CheckState = value
            End Set
        End Property

        ''' <summary>
        ''' 追加編集判定処理
        ''' </summary>
        ''' <param name="blnEdit">[対象]編集データのチェックボックスの値</param>
        ''' <param name="strEdit">[対象]編集データのテキストボックスの文字列</param>
        ''' <param name="blnList">[出力]リストのチェックボックスの値</param>
        ''' <param name="strList">[出力]リストのテキストボックスの文字列</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)
            ' Works only while the flag part is still Unchecked. A differing on/off makes it
            ' Indeterminate; otherwise the first differing text sets the edit text to "0" and
            ' marks the text part unequal. For example, edit on/"100" against entry on/"200" gives
            ' "0" with the flag part still Unchecked.
            If myCheckBox.CheckState = CheckState.Unchecked Then
                If blnList <> blnEdit Then
                    myCheckBox.CheckState = CheckState.Indeterminate
                    strEdit = "0"
                    myCheckBox.Equals = False
                Else
                    If myTextBox.Equals AndAlso strList <> strEdit Then
                        strEdit = "0"
                        myTextBox.Equals = False
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' 編集ボタンチェック時リストへの追加処理
        ''' </summary>
        ''' <param name="blnEdit">[対象]編集データのチェックボックスの値</param>
        ''' <param name="strEdit">[対象]編集データのテキストボックスの文字列</param>
        ''' <param name="blnList">[出力]リストのチェックボックスの値</param>
        ''' <param name="strList">[出力]リストのテキストボックスの文字列</param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)
            ' Copies flag and text together, so an entry whose text differed but whose flag agreed
            ' still receives the edit text.
            If myCheckBox.CheckState <> CheckState.Indeterminate Then
                blnList = blnEdit
                strList = strEdit
            End If
        End Sub
    End Class

End Namespace
