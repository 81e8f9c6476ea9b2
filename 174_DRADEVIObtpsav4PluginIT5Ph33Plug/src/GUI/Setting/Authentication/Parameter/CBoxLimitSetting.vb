' Merges the box-number limit of several selected entries into one edit record for display, then
' copies the edited values back to each entry. Compare is called once per selected entry against
' the edit record. Any disagreement turns the check state Indeterminate or blanks the text and
' sets Equals to False, and these states persist across calls. Move is then called per entry and
' copies the edit values unless the state is Indeterminate. CBoxLimitSetting holds one CLimitBox
' and gates Move on ExecuteBoxLimitSetting.
Namespace GUI.Setting.Authentication.Parameter
Public Class CBoxLimitSetting

#Region " Member "
    ''' <summary>
    ''' Limit情報
    ''' </summary>
    Private myBoxLimit As CLimitBox = New CLimitBox()
    ''' <summary>
    ''' 設定するか
    ''' </summary>
    Private myExecuteBoxLimitSetting As Boolean = False
#End Region

#Region " Getter "
    ''' <summary>
    '''  差異があるか
    ''' </summary>
    Public ReadOnly Property Equals() As Boolean
        Get
            ' True only while both the on flag and the limit text have matched in every Compare
            ' call so far.
            Return Me.myBoxLimit.Equals
        End Get
    End Property
#End Region

#Region " Setter "
    ''' <summary>
    ''' Limit情報
    ''' </summary>
    Public Property BoxLimit() As CLimitBox
        Get
            Return myBoxLimit
        End Get
        Set(ByVal value As CLimitBox)
            myBoxLimit = value
        End Set
    End Property
    ''' <summary>
    ''' 設定するか
    ''' </summary>
    Public Property ExecuteBoxLimitSetting() As Boolean
        Get
            Return myExecuteBoxLimitSetting
        End Get
        Set(ByVal value As Boolean)
            myExecuteBoxLimitSetting = value
        End Set
    End Property
#End Region

#Region " Public Method "

    ''' <summary>
    ''' リストファイルの情報と一覧の情報が異なれば設定する
    ''' </summary>
    Public Sub Compare(ByRef objEdit As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting, ByVal objList As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting)
        ' Passes the edit record's fields ByRef, so CLimitBox can overwrite the edit's limit text
        ' with "0" when entries differ.
        myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
    End Sub

    ''' <summary>
    ''' リストファイルの情報と一覧の情報が異なれば設定する
    ''' </summary>
    Public Sub Compare(ByRef objEdit As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objList As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting)
        myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
    End Sub

    ''' <summary>
    ''' すべてのリストの一覧の情報を設定する
    ''' </summary>
    Public Sub Move(ByRef objEdit As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting, ByVal objList As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting)
        ' Nothing is copied unless the caller has set ExecuteBoxLimitSetting, which defaults to
        ' False.
        If myExecuteBoxLimitSetting = True Then
            myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
        End If
    End Sub

    ''' <summary>
    ''' すべてのリストの一覧の情報を設定する
    ''' </summary>
    Public Sub Move(ByRef objEdit As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objList As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting)
        If myExecuteBoxLimitSetting = True Then
            myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
        End If
    End Sub
#End Region

End Class

Public Class CCheckBox

#Region " Member "
    ''' <summary>
    ''' チェックステータス
    ''' </summary>
    Private myCheckState As CheckState = CheckState.Unchecked
    ''' <summary>
    ''' Starts True and turns False on the first mismatch found by Compare; nothing in this class
    ''' sets it back to True.
    ''' </summary>
    Private myEquals As Boolean = True
#End Region

#Region " Getter "

    ''' <summary>
    ''' 設定が同一かを返す、表示時に利用する。
    ''' </summary>
    Public Property Equals() As Boolean
        Get
            Return Me.myEquals
        End Get
        Set(ByVal value As Boolean)
            Me.myEquals = value
        End Set
    End Property
#End Region

#Region " Setter "

    ''' <summary>
    ''' CheckBoxステータスのプロパティ
    ''' </summary>
    Public Property CheckState() As CheckState
        Get
            Return Me.myCheckState
        End Get
        Set(ByVal value As CheckState)
            myCheckState = value
        End Set
    End Property

#End Region

#Region " Public Method "

    ''' <summary>
    ''' 複数選択時の実行時
    ''' UnCheckの場合は値を比較し、選択されているデータとリストファイルのデータが異なればIndeterminateにする
    ''' Indeterminateの場合は何もしない
    ''' </summary>
    ''' <param name="blnEdit">リストファイルのデータ</param>
    ''' <param name="blnList">選択されている項目のデータ</param>
    Public Sub Compare(ByRef blnEdit As Boolean, ByVal blnList As Boolean)

        ' Only the Unchecked state compares; once the state is Indeterminate or Checked, later
        ' calls return at once. Example: an edit value of True against entries True then False
        ' makes the second call switch to Indeterminate. blnEdit is never changed here.
        If myCheckState = CheckState.Unchecked Then
            If Not (blnList = blnEdit) Then
                myCheckState = CheckState.Indeterminate
                Me.myEquals = False
                Return
            End If
        Else
            Return

        End If

    End Sub

    ''' <summary>
    ''' すべてのリストの一覧の情報を出力リストファイル用情報に移し変える
    ''' Checkの場合は、すべてのリストの一覧の情報を出力リストファイル用情報に同値をセット
    ''' UnCheckの場合は、出力リストファイル用情報を更新しない
    ''' Indeterminateの場合は、出力リストファイル用情報を更新しない
    ''' </summary>
    ''' <param name="blnEdit">リストファイルのデータ</param>
    ''' <param name="blnList">選択されている項目のデータ</param>
    Public Sub Move(ByRef blnEdit As Boolean, ByRef blnList As Boolean)

        ' Both Checked and Unchecked copy the edit value into the entry; only Indeterminate leaves
        ' the entry as it was.
        If Not (myCheckState = CheckState.Indeterminate) Then
            blnList = blnEdit
        End If

    End Sub

#End Region

End Class

''' <summary>
''' Text counterpart of CCheckBox. Unlike CCheckBox, its Compare never changes CheckState, which the
''' caller sets.
''' </summary>
Public Class CComboBox

#Region " Member "
    ''' <summary>
    ''' チェックステータス
    ''' </summary>
    Private myCheckState As CheckState = CheckState.Unchecked
    Private myEquals As Boolean = True
#End Region

#Region " Setter "
    ''' <summary>
    ''' CheckBoxステータスのプロパティ
    ''' </summary>
    Public Property CheckState() As CheckState
        Get
            Return myCheckState
        End Get
        Set(ByVal value As CheckState)
            Me.myCheckState = value
        End Set
    End Property

#End Region

#Region " Getter "

    ''' <summary>
    ''' 設定が同一かを返す、表示時に利用する。
    ''' </summary>
    Public Property Equals() As Boolean
        Get
            Return Me.myEquals
        End Get
        Set(ByVal value As Boolean)
            Me.myEquals = value
        End Set
    End Property
#End Region


#Region " Constructor "

    ''' <summary>
    ''' CheckBoxの初期化
    ''' </summary>
    Sub New()
        myCheckState = CheckState.Unchecked
        Me.myEquals = True
    End Sub

#End Region

#Region " Public Method "

    ''' <summary>
    ''' 複数選択時の実行時
    ''' 選択されているデータとリストファイルのデータが異なればから("")にする(Indeterminate)
    ''' </summary>
    ''' <param name="strEdit">出力リストファイル用Data</param>
    ''' <param name="strList">Listファイル用Data</param>
    Public Sub Compare(ByRef strEdit As String, ByRef strList As String)

        ' After the first mismatch Equals is False, so the blank edit value is not compared again
        ' and stays blank. For example, edit "10" against entries "10", "20", "10" ends as "".
        If Me.myEquals = True AndAlso Not (strList = strEdit) Then
            strEdit = ""
            Me.myEquals = False
        End If

    End Sub

    ''' <summary>
    ''' すべてのリストの一覧の情報を出力リストファイル用情報に移し変える
    ''' Checkの場合は、すべてのリストの一覧の情報を出力リストファイル用情報に同値をセット
    ''' UnCheckの場合は、出力リストファイル用情報を更新しない(Indeterminate)
    ''' </summary>
    ''' <param name="strEdit">出力リストファイル用Data</param>
    ''' <param name="strList">Listファイル用Data</param>
    Public Sub Move(ByRef strEdit As String, ByRef strList As String)

        ' Copies only when Checked; Unchecked and Indeterminate leave the entry unchanged.
        If myCheckState = CheckState.Checked Then
            strList = strEdit
        End If
    End Sub

#End Region

End Class

''' <summary>
''' Pairs a check state with a limit text and tracks whether each is the same across entries,
''' through CCheckBox and CTextBox.
''' </summary>
Public Class CLimitBox

#Region " Member "
    ''' <summary>
    ''' CheckBox
    ''' </summary>
    Private myCheckBox As CCheckBox = New CCheckBox()
    ''' <summary>
    ''' TextBox
    ''' </summary>
    Private myTextBox As CTextBox = New CTextBox()
#End Region

#Region " Getter "
    ''' <summary>
    ''' CheckBoxとTextBoxの差異があるか
    ''' </summary>
    Public ReadOnly Property Equals() As Boolean
        Get
            ' The non-short-circuit And evaluates both parts; the result is true only if neither
            ' the flag nor the text has differed.
            Return myCheckBox.Equals() And Me.myTextBox.Equals
        End Get
    End Property
    ''' <summary>
    ''' CheckBoxステータスのプロパティ
    ''' </summary>
    Public Property CheckState() As CheckState
        Get
            Return Me.myCheckBox.CheckState
        End Get
        Set(ByVal value As CheckState)
            Me.myCheckBox.CheckState = value
        End Set
    End Property
#End Region

#Region " Public Method "

    ''' <summary>
    ''' 複数選択時の実行時
    ''' UnCheckの場合は値を比較し、選択されているデータとリストファイルのデータが異なればIndeterminateにする
    ''' Indeterminateの場合は何もしない
    ''' TextBoxで差異があれば""に
    ''' </summary>
    ''' <param name="blnEdit">出力リストファイル用Data</param>
    ''' <param name="strEdit">出力リストファイル用Data</param>
    ''' <param name="blnList">Listファイル用Data</param>
    ''' <param name="strList">Listファイル用Data</param>
    Public Sub Compare(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)

        ' Compares only while Unchecked. A differing on flag wins over the text: the state becomes
        ' Indeterminate, the edit text is set to "0", and later calls do nothing. With matching
        ' flags, the first differing text sets "0" and marks the text unequal so it is not
        ' compared again. For example, limits "10", "10", "20" leave the edit at "0".
        If Me.myCheckBox.CheckState = CheckState.Unchecked Then
            If Not (blnList = blnEdit) Then
                Me.myCheckBox.CheckState = CheckState.Indeterminate
                strEdit = "0"
                Me.myCheckBox.Equals = False
            ElseIf Me.myTextBox.Equals = True AndAlso Not (strList = strEdit) Then
                strEdit = "0"
                Me.myTextBox.Equals = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' すべてのリストの一覧の情報を出力リストファイル用情報に移し変える
    ''' Checkの場合は、すべてのリストの一覧の情報を出力リストファイル用情報に同値をセット
    ''' UnCheckの場合は、出力リストファイル用情報を更新しない
    ''' Indeterminateの場合は、出力リストファイル用情報を更新しない
    ''' </summary>
    ''' <param name="blnEdit">出力リストファイル用Data</param>
    ''' <param name="strEdit">出力リストファイル用Data</param>
    ''' <param name="blnList">Listファイル用Data</param>
    ''' <param name="strList">Listファイル用Data</param>
    Public Sub Move(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)
        ' Copies both flag and text unless the state is Indeterminate, so whatever edit text is
        ' current, including a "0" left by Compare, is written into every entry.
        If Not (myCheckBox.CheckState = CheckState.Indeterminate) Then
            blnList = blnEdit
            strList = strEdit
        End If
    End Sub

#End Region

End Class
End Namespace
