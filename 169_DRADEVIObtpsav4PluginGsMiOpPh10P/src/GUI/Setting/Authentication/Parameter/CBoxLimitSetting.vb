' Merges the box-number limit (on flag and limit text) of several track or user settings into one
' edit copy, then writes that copy back into each entry. When Compare runs for several list
' entries against the same edit object, a mismatch in the on flag turns the check box
' Indeterminate and sets the edit limit to "0". A mismatch only in the limit text also sets it to
' "0" and clears the text's Equals. Move copies the edit values into a list entry only when
' ExecuteBoxLimitSetting is True and the check box is not Indeterminate.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter
    Public Class CBoxLimitSetting
        Private myBoxLimit As New CLimitBox
        Private myExecuteBoxLimitSetting As Boolean = False

        ''' <summary>
        ''' True only while neither the flag nor the limit text has differed in any comparison so
        ''' far.
        ''' </summary>
        Public ReadOnly Property Equals() As Boolean
            Get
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

            ' The edit setting's fields are passed ByRef, so a mismatch writes "0" into the edit
            ' limit.
            myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, _
                               objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)

        End Sub
        Public Sub Compare(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting)

            myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, _
                               objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)

        End Sub

        Public Sub Move(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting)
            ' Move writes nothing unless ExecuteBoxLimitSetting has been set to True.
            If myExecuteBoxLimitSetting = True Then
                myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, _
                                objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
            End If
        End Sub
        Public Sub Move(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting)
            If myExecuteBoxLimitSetting = True Then
                myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, _
                                 objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
            End If

        End Sub

    End Class

    Public Class CCheckBox
        ''' <summary>
        ''' Starts Unchecked and Equal; once Compare sees a difference, the state becomes
        ''' Indeterminate and stays that way, because Compare acts only from Unchecked.
        ''' </summary>
        Private myCheckState As CheckState = CheckState.Unchecked
        Private myEquals As Boolean = True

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

            ' A Checked state also skips the comparison, so a box that is already checked never
            ' turns Indeterminate.
            If myCheckState = CheckState.Unchecked AndAlso blnList <> blnEdit Then
                myCheckState = CheckState.Indeterminate
                myEquals = False
            End If

        End Sub
        Public Sub Move(ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            ' Indeterminate marks mixed values, so the list entry keeps its own flag; Unchecked
            ' and Checked both copy the edit flag.
            If myCheckState <> CheckState.Indeterminate Then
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

            ' After the first mismatch the edit text is blanked and Equals is False, so later
            ' entries are not compared and the blank stays.
            If myEquals AndAlso strList <> strEdit Then
                strEdit = ""
                myEquals = False
            End If

        End Sub
        Public Sub Move(ByRef strEdit As String, ByRef strList As String)
            ' Copies only when the state is Checked; both Unchecked and Indeterminate leave the
            ' list text as it is.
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
                Return (myCheckBox.Equals And myTextBox.Equals)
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

            ' Comparison happens only while the state is Unchecked; a flag mismatch takes
            ' precedence over a text mismatch and is the only case that makes the state
            ' Indeterminate.
            If myCheckBox.CheckState = CheckState.Unchecked Then
                If blnList <> blnEdit Then
                    myCheckBox.CheckState = CheckState.Indeterminate
                    ' The edit limit becomes "0" whenever the compared entries differ in either
                    ' the flag or the text.
                    strEdit = "0"
                    myCheckBox.Equals = False
                ElseIf myTextBox.Equals AndAlso strList <> strEdit Then
                    strEdit = "0"
                    myTextBox.Equals = False
                End If
            End If

        End Sub
        Public Sub Move(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)
            ' Unlike CComboBox.Move, both Unchecked and Checked copy the flag and limit together;
            ' only Indeterminate keeps the list entry's values.
            If myCheckBox.CheckState <> CheckState.Indeterminate Then
                blnList = blnEdit
                strList = strEdit
            End If
        End Sub
    End Class
End Namespace
