' Tracks whether a shared setting has the same value in every list entry, then copies the edited
' value into the entries where it was not found mixed. Compare, run against each entry in turn,
' changes the edit values and the per-control state in place the first time an entry differs,
' marking the field indeterminate or blanking it. Move writes the edit values into an entry but
' skips fields left mixed, so Compare must run over the entries before Move. CBoxLimitSetting
' applies this to the box-number limit through CLimitBox, which pairs an on/off state with a text
' value.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter
    ''' <summary>ボックス数制限設定情報クラス</summary>
    ''' <remarks></remarks>
    Public Class CBoxLimitSetting

        ''' <summary>ボックス数制限設定情報のインスタンス</summary>
        Private myBoxLimit As New CLimitBox
        ''' <summary>ボックス数制限設定を実行するかどうか</summary>
        Private myExecuteBoxLimitSetting As Boolean = False

        ''' <summary>設定情報の復元内容と等しいか</summary>
        Public ReadOnly Property Equals() As Boolean
            Get
                ' True only while Compare has found neither the limit's on/off flag nor its text
                ' differing between the edit setting and the entries compared so far.
                Return Me.myBoxLimit.Equals
            End Get
        End Property

        ''' <summary>ボックス数制限設定情報のインスタンス</summary>
        Public Property BoxLimit() As CLimitBox
            Get
                Return Me.myBoxLimit
            End Get
            Set(ByVal value As CLimitBox)
                ' Replacing the instance discards whatever state earlier Compare calls gathered.
                Me.myBoxLimit = value
            End Set
        End Property

        ''' <summary>ボックス数制限設定で有効にした設定項目を反映するかどうか</summary>
        Public Property ExecuteBoxLimitSetting() As Boolean
            Get
                Return Me.myExecuteBoxLimitSetting
            End Get
            Set(ByVal value As Boolean)
                Me.myExecuteBoxLimitSetting = value
            End Set
        End Property

        ''' <summary>基本設定をリストに反映するか判定する</summary>
        ''' <param name="objEdit">基本設定情報</param>
        ''' <param name="objList">基本設定情報</param>
        ''' <remarks>リストに反映しない場合objListに反映する</remarks>
        Public Sub Compare(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting)
            ' The edit setting's flag and text are passed by reference so that Compare can
            ' overwrite them with the mixed-value markers; the list entry's values are also passed
            ' by reference, but Compare only reads them.
            myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, _
                               objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
        End Sub

        ''' <summary>基本設定をリストに反映するか判定する</summary>
        ''' <param name="objEdit">基本設定情報</param>
        ''' <param name="objList">基本設定情報</param>
        ''' <remarks>リストに反映しない場合objListに反映する</remarks>
        Public Sub Compare(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting)
            myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, _
                               objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
        End Sub

        ''' <summary>基本設定にチェックが付いている場合、objEditをobjListに反映する</summary>
        Public Sub Move(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting)
            ' Without ExecuteBoxLimitSetting nothing is copied, whatever state Compare left.
            If Me.myExecuteBoxLimitSetting = True Then
                ' CLimitBox.Move assigns to the list entry's by-reference flag and text unless the
                ' on/off state was found mixed.
                myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, _
                                objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
            End If
        End Sub

        ''' <summary>基本設定にチェックが付いている場合、objEditをobjListに反映する</summary>
        Public Sub Move(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting)
            If Me.myExecuteBoxLimitSetting = True Then
                myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, _
                                objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
            End If
        End Sub

    End Class

    ''' <summary>チェックボックス用設定情報クラス</summary>
    Public Class CCheckBox
        ''' <summary>チェックボックスのチェック状態</summary>
        Private myCheckState As CheckState = CheckState.Unchecked
        ''' <summary>設定情報の復元内容と等しいか</summary>
        Private myEquals As Boolean = True

        ''' <summary>設定情報の復元内容と等しいか</summary>
        Public Property Equals() As Boolean
            Get
                ' Starts True and is cleared by Compare on the first differing entry.
                Return Me.myEquals
            End Get
            Set(ByVal value As Boolean)
                Me.myEquals = value
            End Set
        End Property

        ''' <summary>チェックボックスのチェック状態</summary>
        Public Property CheckState() As CheckState
            Get
                Return Me.myCheckState
            End Get
            Set(ByVal value As CheckState)
                Me.myCheckState = value
            End Set
        End Property

        ''' <summary>共通設定をリストに反映するか判定する</summary>
        ''' <param name="blnEdit">編集対象の値</param>
        ''' <param name="blnList">リスト情報の値</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef blnEdit As Boolean, ByVal blnList As Boolean)
            ' Only an unchecked box is examined. The first entry whose flag differs from the edit
            ' value makes it Indeterminate and clears Equals, and later calls leave it there. A
            ' Checked box is never changed here, and blnEdit itself is not modified.
            If Me.myCheckState = CheckState.Unchecked Then
                If blnList <> blnEdit Then
                    Me.myCheckState = CheckState.Indeterminate
                    Me.myEquals = False
                End If
            End If
        End Sub

        ''' <summary>チェックボックスにチェックが付いている場合、blnEditをblnListに反映する</summary>
        ''' <param name="blnEdit">編集対象の値</param>
        ''' <param name="blnList">リスト情報の値</param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            ' The value is copied in both the Checked and Unchecked states; only the Indeterminate
            ' state set by Compare stops the copy.
            If Me.myCheckState <> CheckState.Indeterminate Then
                blnList = blnEdit
            End If
        End Sub
    End Class

    ''' <summary>コンボボックス用設定情報クラス</summary>
    Public Class CComboBox
        ''' <summary>チェックボックスのチェック状態</summary>
        Private myCheckState As CheckState = CheckState.Unchecked
        ''' <summary>設定情報の復元内容と等しいか</summary>
        Private myEquals As Boolean = True

        ''' <summary>チェックボックスのチェック状態</summary>
        Public Property CheckState() As CheckState
            Get
                Return Me.myCheckState
            End Get
            Set(ByVal value As CheckState)
                Me.myCheckState = value
            End Set
        End Property

        ''' <summary>設定情報の復元内容と等しいか</summary>
        Public Property Equals() As Boolean
            Get
                Return Me.myEquals
            End Get
            Set(ByVal value As Boolean)
                Me.myEquals = value
            End Set
        End Property

        ''' <summary>共通設定をリストに反映するか判定する</summary>
        ''' <param name="strEdit">編集対象の値</param>
        ''' <param name="strList">リスト情報の値</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef strEdit As String, ByRef strList As String)
            'バグ対応#11391 リスト内のレコード数に関わらず、値が異なっていたら空をセットする。
            If Me.myEquals = True Then
                ' The first differing entry blanks the edit text and clears Equals. Once Equals is
                ' false, later entries are no longer compared, so the blank is kept.
                If strList <> strEdit Then
                    strEdit = ""
                    Me.myEquals = False
                End If
            End If
        End Sub

        ''' <summary>チェックボックスにチェックが付いている場合、strEditをstrListに反映する</summary>
        ''' <param name="strEdit">編集対象の値</param>
        ''' <param name="strList">リスト情報の値</param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef strEdit As String, ByRef strList As String)
            ' Unlike CCheckBox.Move, only the Checked state copies; Unchecked and Indeterminate
            ' leave the list value as it is.
            If Me.myCheckState = CheckState.Checked Then
                strList = strEdit
            End If
        End Sub
    End Class

    ''' <summary>制限設定用設定情報クラス</summary>
    Public Class CLimitBox
        ''' <summary>制限設定情報のチェックボックスのインスタンス</summary>
        Private myCheckBox As New CCheckBox
        ''' <summary>制限設定情報のテキストボックスのインスタンス</summary>
        Private myTextBox As New CTextBox

        ''' <summary>設定情報の復元内容と等しいか</summary>
        Public ReadOnly Property Equals() As Boolean
            Get
                ' Equal only if neither the on/off flag nor the text has differed; Compare below
                ' clears the Equals of whichever part differed.
                Return Me.myCheckBox.Equals And Me.myTextBox.Equals
            End Get
        End Property

        ''' <summary>制限設定情報のチェックボックスのインスタンス</summary>
        Public Property CheckState() As CheckState
            Get
                Return Me.myCheckBox.CheckState
            End Get
            Set(ByVal value As CheckState)
                Me.myCheckBox.CheckState = value
            End Set
        End Property

        ''' <summary>設定をリストに反映するか判定する</summary>
        ''' <param name="blnEdit">チェック状態を表す値</param>
        ''' <param name="strEdit">テキスト状態を表す値</param>
        ''' <param name="blnList">チェック状態を表す値</param>
        ''' <param name="strList">テキスト状態を表す値</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)
            ' Nothing is compared once the state is no longer Unchecked. A differing on/off flag
            ' marks the whole limit mixed, with state Indeterminate and edit text "0". With
            ' matching flags, the first differing text also sets the edit text to "0" but clears
            ' only the text's Equals and leaves the state Unchecked. For example, entries on/10
            ' then on/20 against edit on/10 give "0" at the second entry.
            If Me.myCheckBox.CheckState = CheckState.Unchecked Then
                If blnList <> blnEdit Then
                    Me.myCheckBox.CheckState = CheckState.Indeterminate
                    strEdit = "0"
                    Me.myCheckBox.Equals = False
                Else
                    If Me.myTextBox.Equals = True AndAlso strList <> strEdit Then
                        strEdit = "0"
                        Me.myTextBox.Equals = False
                    End If
                End If
            End If
        End Sub

        ''' <summary>チェックボックスにチェックが付いている場合、Editの値をListに反映する</summary>
        ''' <param name="blnEdit">チェック状態を表す値</param>
        ''' <param name="strEdit">テキスト状態を表す値</param>
        ''' <param name="blnList">チェック状態を表す値</param>
        ''' <param name="strList">テキスト状態を表す値</param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)
            ' Flag and text are copied together unless Compare found differing flags; a difference
            ' in the text alone does not block the copy.
            If Me.myCheckBox.CheckState <> CheckState.Indeterminate Then
                blnList = blnEdit
                strList = strEdit
            End If
        End Sub
    End Class
End Namespace
