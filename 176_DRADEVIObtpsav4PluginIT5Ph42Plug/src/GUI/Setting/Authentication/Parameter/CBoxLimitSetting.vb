' Merges one setting across several selected items for a shared edit and then writes the edited
' result back. For each list item, Compare checks it against the edit object. A differing on/off
' flag turns the shared check into Indeterminate, and a differing value blanks the edit value ("0"
' for limits, empty for combos), clearing the matching Equals flag. Move then uses the state those
' Compare calls left behind, copying edit values into each list item unless the check ended
' Indeterminate (CComboBox instead requires Checked). CBoxLimitSetting applies CLimitBox to the
' box number limit and moves only when ExecuteBoxLimitSetting is set.
Imports System.Windows.Forms


Namespace GUI.Setting.Authentication.Parameter
    Public Class CBoxLimitSetting
        ''' <summary>
        ''' One merge state is shared by every Compare and Move call on this instance; assigning
        ''' BoxLimit replaces that state.
        ''' </summary>
        Private myBoxLimit As New CLimitBox
        ''' <summary>
        ''' Stays False unless the caller sets it, and while it is False both Move overloads leave
        ''' the list items unchanged.
        ''' </summary>
        Private myExecuteBoxLimitSetting As Boolean = False

        ''' <summary>
        ''' 同一性判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Equals() As Boolean
            Get
                ' True only while neither the flag nor the limit has differed between any compared
                ' item and the edit object.
                Return (myBoxLimit.Equals)

            End Get
        End Property

        ''' <summary>
        ''' 新規登録可能目標枚数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxLimit() As CLimitBox
            Set(ByVal value As CLimitBox)
                myBoxLimit = value
            End Set
            Get
                Return myBoxLimit
            End Get
        End Property
        ''' <summary>
        ''' ポップアップからの復帰時に値を設定するかフラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExecuteBoxLimitSetting() As Boolean
            Set(ByVal value As Boolean)
                myExecuteBoxLimitSetting = value
            End Set
            Get
                Return myExecuteBoxLimitSetting
            End Get
        End Property

        ''' <summary>
        ''' リストとの比較
        ''' </summary>
        ''' <param name="objEdit">編集対象の items</param>
        ''' <param name="objList">編集範囲の items</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef objEdit As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting, ByVal objList As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting)
            ' The BoxNumberLimit flag and Limit are passed ByRef, so a "0" written by
            ' CLimitBox.Compare ends up in the edit object's limit.
            myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
        End Sub
        ''' <summary>
        ''' リストとの比較
        ''' </summary>
        ''' <param name="objEdit">編集対象の items</param>
        ''' <param name="objList">編集範囲の items</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef objEdit As DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objList As DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting)
            myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
        End Sub

        ''' <summary>
        ''' 編集対象への反映
        ''' </summary>
        ''' <param name="objEdit"></param>
        ''' <param name="objList"></param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef objEdit As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting, ByVal objList As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting)

            If myExecuteBoxLimitSetting Then
                ' Direction is from edit to list: the list item's flag and limit receive the edit
                ' values.
                myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
            End If
        End Sub
        ''' <summary>
        ''' 編集対象への反映
        ''' </summary>
        ''' <param name="objEdit"></param>
        ''' <param name="objList"></param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef objEdit As DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objList As DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting)

            If myExecuteBoxLimitSetting Then
                myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
            End If
        End Sub

    End Class
    Public Class CCheckBox
        ''' <summary>
        ''' Compare acts only while this is Unchecked. Once it becomes Indeterminate, later
        ''' comparisons are skipped and Move is blocked.
        ''' </summary>
        Private myCheckState As CheckState = CheckState.Unchecked
        Private myEquals As Boolean = True 'リストの中で初めて選択されたアイテムと同じ値かをチェックするフラグ
        ''' <summary>
        ''' 同一性判定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Equals() As Boolean
            Set(ByVal value As Boolean)
                myEquals = value
            End Set
            Get
                Return myEquals
            End Get
        End Property
        '''<summary>編集画面用チェック</summary>
        Public Property CheckState() As CheckState
            Set(ByVal value As CheckState)
                myCheckState = value
            End Set
            Get
                Return myCheckState
            End Get
        End Property

        ''' <summary>
        ''' リストとの比較
        ''' </summary>
        ''' <param name="blnEdit">編集対象の盤ディスプレイ装飾</param>
        ''' <param name="blnList">編集範囲の items</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef blnEdit As Boolean, ByVal blnList As Boolean)

            ' Example: the edit flag is on and the list items are on, off, on. The second item
            ' differs, so the state becomes Indeterminate and the third item is never compared. A
            ' Checked state skips comparison entirely.
            If myCheckState = CheckState.Unchecked Then

                If blnList <> blnEdit Then
                    myCheckState = CheckState.Indeterminate
                    myEquals = False
                End If
            End If

        End Sub
        ''' <summary>
        ''' 編集対象への反映
        ''' </summary>
        ''' <param name="blnEdit"></param>
        ''' <param name="blnList"></param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef blnEdit As Boolean, ByRef blnList As Boolean)

            ' Both Checked and Unchecked copy the edit flag to the list; only a mixed result
            ' leaves each item's own flag in place.
            If myCheckState <> CheckState.Indeterminate Then
                blnList = blnEdit
            End If

        End Sub
    End Class
    Public Class CComboBox
        Private myCheckState As CheckState = CheckState.Unchecked
        Private myEquals As Boolean = True 'リストの中で初めて選択されたアイテムと同じ値かをチェックするフラグ
        ''' <summary>
        ''' 編集画面用チェック
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CheckState() As CheckState
            Set(ByVal value As CheckState)
                myCheckState = value
            End Set
            Get
                Return myCheckState
            End Get
        End Property

        ''' <summary>
        ''' 同一性判定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Equals() As Boolean
            Set(ByVal value As Boolean)
                myEquals = value
            End Set
            Get
                Return myEquals
            End Get
        End Property

        ''' <summary>
        ''' リストとの比較
        ''' </summary>
        ''' <param name="strEdit">編集対象の盤ディスプレイ装飾</param>
        ''' <param name="strList">編集範囲の items</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef strEdit As String, ByRef strList As String)

            ' After the first mismatch the edit value is blank and Equals is False, so later items
            ' are not compared and the blank is kept.
            If (myEquals = True) AndAlso (strList <> strEdit) Then
                strEdit = ""
                myEquals = False
            End If

        End Sub

        ''' <summary>
        ''' 編集対象への反映
        ''' </summary>
        ''' <param name="strEdit"></param>
        ''' <param name="strList"></param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef strEdit As String, ByRef strList As String)

            ' Unlike CCheckBox.Move, copying here needs an explicit Checked state; Unchecked
            ' leaves the list values alone.
            If myCheckState = CheckState.Checked Then
                strList = strEdit
            End If

        End Sub
    End Class

    Public Class CLimitBox
        Private myCheckBox As New CCheckBox
        Private myTextBox As New CTextBox
        Public ReadOnly Property Equals() As Boolean
            Get
                ' Uses And, so both parts are always evaluated. The result is True only if neither
                ' the flag nor the text has differed.
                Return (myCheckBox.Equals() And myTextBox.Equals())
            End Get
        End Property
        Public Property CheckState() As CheckState
            Get
                Return myCheckBox.CheckState
            End Get
            Set(ByVal value As CheckState)
                myCheckBox.CheckState = value
            End Set
        End Property
        Public Sub Compare(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)
            'チェックが未チェックの場合
            If myCheckBox.CheckState() = CheckState.Unchecked Then
                ' A differing on/off flag takes precedence over a differing limit: the state goes
                ' Indeterminate and the limit becomes "0". Only when the flags match are the
                ' limits compared, and only until the first limit mismatch.
                If blnList <> blnEdit Then


                    'チェックが異なる場合
                    'チェックがダウンされる
                    myCheckBox.CheckState = CheckState.Indeterminate
                    strEdit = "0"
                    myCheckBox.Equals = False

                Else
                    '上限値比較
                    If myTextBox.Equals AndAlso strList <> strEdit Then
                        ' Example: the edit limit is "500" and the list limits are "500" then
                        ' "800". The second item sets "0" and clears the text Equals flag, so
                        ' later items leave "0" in place.
                        strEdit = "0"
                        myTextBox.Equals = False
                    End If
                End If
            End If
        End Sub
        Public Sub Move(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)
            ' Flag and limit are copied together, so a list item never receives the edit limit
            ' without the edit flag.
            If myCheckBox.CheckState <> CheckState.Indeterminate Then
                blnList = blnEdit
                strList = strEdit
            End If
        End Sub
    End Class
End Namespace
