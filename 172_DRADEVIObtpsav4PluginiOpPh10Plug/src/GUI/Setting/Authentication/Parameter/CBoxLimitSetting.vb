' Merges the settings of several records into one edit view and then writes the edit back. Compare
' is called once per record with its edit and list values. The first mismatch turns a field into a
' mixed state (Indeterminate for check boxes, "" or "0" for the value) and clears its Equals flag,
' and later records no longer change it. Move then copies edit values into each record's list
' values, skipping fields left mixed, or for CComboBox copying only when Checked. CBoxLimitSetting
' applies CLimitBox to the box number limit of a track or user setting.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter

Public Class CBoxLimitSetting

    ''' <summary>
    ''' Compare results accumulate in this instance across calls. A new CLimitBox starts Unchecked
    ''' and equal, which is the state Compare needs to detect a first mismatch.
    ''' </summary>
    Private myBoxLimit As New CLimitBox
    ''' <summary>
    ''' Move does nothing until a caller sets this to True.
    ''' </summary>
    Private myExecuteBoxLimitSetting As Boolean = False

    ''' <summary> Equalsを取得します。</summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Equals() As Boolean
        Get
            ' True while neither the on/off flag nor the limit text has differed between any of
            ' the compared records.
            Return myBoxLimit.Equals
        End Get
    End Property

    Public Property BoxLimit() As CLimitBox
        Get
            Return myBoxLimit
        End Get
        Set(ByVal value As CLimitBox)
            myBoxLimit = value
        End Set
    End Property

    Public Property ExecuteBoxLimitSetting() As Boolean
        Get
            Return myExecuteBoxLimitSetting
        End Get
        Set(ByVal value As Boolean)
            myExecuteBoxLimitSetting = value
        End Set
    End Property

    Public Sub Compare(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting)
        ' Passes the BoxNumberLimit flag and limit text ByRef, so CLimitBox can replace the edit
        ' limit with "0" when the records differ.
        myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, _
                           objEdit.BoxNumberLimit.Limit, _
                           objList.BoxNumberLimit.IsLimitOn, _
                           objList.BoxNumberLimit.Limit)
    End Sub

    Public Sub Compare(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting)
        myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, _
                           objEdit.BoxNumberLimit.Limit, _
                           objList.BoxNumberLimit.IsLimitOn, _
                           objList.BoxNumberLimit.Limit)
    End Sub

    Public Sub Move(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting)

        ' Without this flag the list values stay unchanged, even if the user edited the box limit.
        If myExecuteBoxLimitSetting Then
            myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, _
                            objEdit.BoxNumberLimit.Limit, _
                            objList.BoxNumberLimit.IsLimitOn, _
                            objList.BoxNumberLimit.Limit)
        End If

    End Sub

    Public Sub Move(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting)

        If myExecuteBoxLimitSetting Then
            myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, _
                            objEdit.BoxNumberLimit.Limit, _
                            objList.BoxNumberLimit.IsLimitOn, _
                            objList.BoxNumberLimit.Limit)
        End If

    End Sub


End Class

Public Class CCheckBox

    Private myCheckState As CheckState = CheckState.Unchecked
    Private myEquals As Boolean = True

    '========================================================
    'GUID : C2B12384-C70E-4f5d-A3B2-A50E9F12AB5E
    'JIG : (setEdit,setList処理の一致可否を取得)
    'Date : 2011/01/28
    '========================================================
    ''' <summary> Equalsを取得します。(setEdit,setList処理の一致可否を取得)</summary>
    ''' <remarks></remarks>
    Public Property Equals() As Boolean
        Get
            Return myEquals
        End Get
        Set(ByVal value As Boolean)
            myEquals = value
        End Set
    End Property


    Public Property CheckState() As CheckState
        Get
            Return myCheckState
        End Get
        Set(ByVal value As CheckState)
            myCheckState = value
        End Set
    End Property


    Public Sub Compare(ByRef blnEdit As Boolean, ByVal blnList As Boolean)

        '========================================================
        'GUID : C2B12384-C70E-4f5d-A3B2-A50E9F12AB5E
        'JIG : (setEdit,setList処理の一致可否を取得)
        'Date : 2011/01/28
        '  リスト表示と編集エリアの一致可否を取得
        '========================================================
        If (myCheckState = CheckState.Unchecked) Then
            ' Only a still-Unchecked state compares. After the first mismatch (edit True, list
            ' False) the state stays Indeterminate for all later records, and a Checked state is
            ' never altered here.
            If (blnList <> blnEdit) Then
                myCheckState = CheckState.Indeterminate
                myEquals = False
            End If
        End If

    End Sub

    Public Sub Move(ByRef blnEdit As Boolean, ByRef blnList As Boolean)

        '========================================================
        'GUID : C2B12384-C70E-4f5d-A3B2-A50E9F12AB5E
        'JIG : (CheckState == Indeterminateの場合は値更新しないように)
        'Date : 2011/01/28
        '========================================================
        If (myCheckState <> CheckState.Indeterminate) Then
            ' Indeterminate means the records disagreed and the user left the field mixed, so each
            ' record keeps its own list value.
            blnList = blnEdit
        End If

    End Sub

End Class

Public Class CComboBox

    Private myCheckState As CheckState = CheckState.Unchecked
    Private myEquals As Boolean = True

    Public Property CheckState() As CheckState
        Get
            Return myCheckState
        End Get
        Set(ByVal value As CheckState)
            myCheckState = value
        End Set
    End Property

    Public Property Equals() As Boolean
        Get
            Return myEquals
        End Get
        Set(ByVal value As Boolean)
            myEquals = value
        End Set
    End Property

    Public Sub Compare(ByRef strEdit As String, ByRef strList As String)

        If myEquals Then
            ' Unlike CCheckBox, this is gated by Equals: the first differing pair blanks the edit
            ' text to "" and stops any further comparison.
            If (strList <> strEdit) Then
                strEdit = ""
                myEquals = False
            End If
        End If

    End Sub

    Public Sub Move(ByRef strEdit As String, ByRef strList As String)

        ' Copies only when explicitly Checked; Unchecked and Indeterminate both leave the list
        ' value as it was.
        If (myCheckState = CheckState.Checked) Then
            strList = strEdit
        End If

    End Sub

End Class

Public Class CLimitBox

    Private myCheckBox As New CCheckBox
    Private myTextBox As New CTextBox

    ''' <summary> Equalsを取得します。</summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Equals() As Boolean
        Get
            ' Equal only when both the on/off part and the limit text have matched so far.
            Return myCheckBox.Equals And myTextBox.Equals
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


    Public Sub Compare(ByRef blnEdit As Boolean, ByRef strEdit As String, _
                       ByRef blnList As Boolean, ByRef strList As String)

        If (myCheckBox.CheckState = CheckState.Unchecked) Then
            '========================================================
            'GUID : C2B12384-C70E-4f5d-A3B2-A50E9F12AB5E
            'JIG : (on/offが異なる場合は0として一致不可にする)
            'Date : 2011/01/28
            '========================================================
            If (blnList <> blnEdit) Then
                ' Differing on/off flags take priority: the check box goes Indeterminate and the
                ' edit limit shows "0", while the text flag is left as it was.
                myCheckBox.CheckState = CheckState.Indeterminate
                strEdit = CStr(0)
                myCheckBox.Equals = False
                '========================================================
                'GUID : C2B12384-C70E-4f5d-A3B2-A50E9F12AB5E
                'JIG : (制限数が異なる場合は０として一致不可にする)
                'Date : 2011/01/28
                '========================================================
            ElseIf (myTextBox.Equals) Then
                '========================================================
                '未設定時指定
                '不具合No.3
                '========================================================
                If (strList <> strEdit) Then
                    ' Same on/off but different limits, e.g. list "200" against edit "100": the
                    ' edit limit becomes "0" and the text stops being equal. The check box stays
                    ' Unchecked, so a later on/off mismatch can still mark it Indeterminate.
                    strEdit = CStr(0)
                    myTextBox.Equals = False
                End If
            End If
        End If
    End Sub

    Public Sub Move(ByRef blnEdit As Boolean, ByRef strEdit As String, _
                    ByRef blnList As Boolean, ByRef strList As String)

        '========================================================
        'GUID : C2B12384-C70E-4f5d-A3B2-A50E9F12AB5E
        'JIG : (CheckState == Indeterminateの場合は値更新しないように)
        'Date : 2011/01/28
        '========================================================
        If (myCheckBox.CheckState <> CheckState.Indeterminate) Then
            ' Flag and limit text are copied as a pair whenever the check box is not
            ' Indeterminate, including a limit text that Compare replaced with "0".
            blnList = blnEdit
            strList = strEdit
        End If

    End Sub
End Class

End Namespace
