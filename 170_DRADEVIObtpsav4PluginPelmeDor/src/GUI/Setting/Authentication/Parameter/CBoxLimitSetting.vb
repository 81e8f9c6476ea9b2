' Merges box-number limit settings across several records into a single edit view, then copies
' them back. Compare folds each list record into the edit record in turn: a field that differs is
' marked Indeterminate or unequal and blanked, and later records no longer touch it. Move then
' copies the edit values back to each list record, except for fields still marked as mixed.
' CBoxLimitSetting wraps one CLimitBox for both track and user setting types and runs Move only
' when ExecuteBoxLimitSetting is set. CCheckBox and CComboBox apply the same pattern to a single
' flag or a single string.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace GUI.Setting.Authentication.Parameter
    Public Class CBoxLimitSetting
        ''' <summary>
        ''' Holds the state built up across Compare calls; assigning a new box through BoxLimit
        ''' discards that state.
        ''' </summary>
        Private myBoxLimit As New CLimitBox
        ''' <summary>
        ''' While False, both Move overloads do nothing.
        ''' </summary>
        Private myExecuteBoxLimitSetting As Boolean = False
        ''' <summary>
        ''' Stays True until a compared record differs in either the on-state or the limit value.
        ''' </summary>
        Public ReadOnly Property Equals() As Boolean
            Get
                Return myBoxLimit.Equals
            End Get
        End Property

        Public Property BoxLimit() As CLimitBox
            Set(ByVal value As CLimitBox)
                myBoxLimit = value
            End Set
            Get
                Return myBoxLimit
            End Get
        End Property

        Public Property ExecuteBoxLimitSetting() As Boolean
            Set(ByVal value As Boolean)
                myExecuteBoxLimitSetting = value
            End Set
            Get
                Return myExecuteBoxLimitSetting
            End Get
        End Property

        ''' <summary>
        ''' The edit record's fields are passed ByRef, so CLimitBox can overwrite the edit limit
        ''' with "0" when a mismatch is found.
        ''' </summary>
        Public Sub Compare(ByRef objEdit As Device.UserAuth.Parameter.CTrackSetting, _
                            ByVal objList As Device.UserAuth.Parameter.CTrackSetting)
            With myBoxLimit
                .Compare(objEdit.BoxNumberLimit.IsLimitOn, _
                        objEdit.BoxNumberLimit.Limit, _
                        objList.BoxNumberLimit.IsLimitOn, _
                        objList.BoxNumberLimit.Limit)
            End With

        End Sub
        Public Sub Compare(ByRef objEdit As Device.UserAuth.Parameter.CAuthUserSetting, _
                            ByVal objList As Device.UserAuth.Parameter.CAuthUserSetting)
            With myBoxLimit
                .Compare(objEdit.BoxNumberLimit.IsLimitOn, _
                        objEdit.BoxNumberLimit.Limit, _
                        objList.BoxNumberLimit.IsLimitOn, _
                        objList.BoxNumberLimit.Limit)
            End With

        End Sub

        ''' <summary>
        ''' Copies the merged edit values into this list record, unless the limit box is
        ''' Indeterminate.
        ''' </summary>
        Public Sub Move(ByRef objEdit As Device.UserAuth.Parameter.CTrackSetting, _
                            ByVal objList As Device.UserAuth.Parameter.CTrackSetting)
            If (myExecuteBoxLimitSetting = True) Then
                With myBoxLimit
                    .Move(objEdit.BoxNumberLimit.IsLimitOn, _
                            objEdit.BoxNumberLimit.Limit, _
                            objList.BoxNumberLimit.IsLimitOn, _
                            objList.BoxNumberLimit.Limit)
                End With
            End If
        End Sub

        Public Sub Move(ByRef objEdit As Device.UserAuth.Parameter.CAuthUserSetting, _
                            ByVal objList As Device.UserAuth.Parameter.CAuthUserSetting)
            If (myExecuteBoxLimitSetting = True) Then
                With myBoxLimit
                    .Move(objEdit.BoxNumberLimit.IsLimitOn, _
                            objEdit.BoxNumberLimit.Limit, _
                            objList.BoxNumberLimit.IsLimitOn, _
                            objList.BoxNumberLimit.Limit)
                End With
            End If
        End Sub

    End Class

    Public Class CCheckBox
        ''' <summary>
        ''' Unchecked means no on/off difference has been seen yet; Compare acts only in this state.
        ''' </summary>
        Private myCheckState As CheckState = CheckState.Unchecked
        Private myEquals As Boolean = True

        Public Property Equals() As Boolean
            Set(ByVal value As Boolean)
                myEquals = value
            End Set
            Get
                Return myEquals
            End Get
        End Property

        Public Property CheckState() As CheckState
            Set(ByVal value As CheckState)
                myCheckState = value
            End Set
            Get
                Return myCheckState
            End Get
        End Property

        ''' <summary>
        ''' The first mismatch switches the state to Indeterminate. Because the test requires
        ''' Unchecked, this happens at most once, and a state set to Checked from outside is never
        ''' changed here.
        ''' </summary>
        Public Sub Compare(ByRef blnEdit As Boolean, ByVal blnList As Boolean)
            If (myCheckState = CheckState.Unchecked AndAlso blnList <> blnEdit) Then
                myCheckState = CheckState.Indeterminate
                myEquals = False
            End If
        End Sub
        
        ''' <summary>
        ''' Both Checked and Unchecked copy the edit value; only Indeterminate leaves each record's
        ''' own value in place.
        ''' </summary>
        Public Sub Move(ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            If (myCheckState <> CheckState.Indeterminate) Then
                blnList = blnEdit
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Unlike CCheckBox, Compare here is controlled by Equals and Move copies only when Checked.
    ''' </summary>
    Public Class CComboBox
        Private myCheckState As CheckState = CheckState.Unchecked
        Private myEquals As Boolean = True

        Public Property CheckState() As CheckState
            Set(ByVal value As CheckState)
                myCheckState = value
            End Set
            Get
                Return myCheckState
            End Get
        End Property

        Public Property Equals() As Boolean
            Set(ByVal value As Boolean)
                myEquals = value
            End Set
            Get
                Return myEquals
            End Get
        End Property

        ''' <summary>
        ''' Once one mismatch has blanked the edit text, later records are not compared, and the
        ''' edit text stays "".
        ''' </summary>
        Public Sub Compare(ByRef strEdit As String, ByRef strList As String)
            If (myEquals = True) Then
                If (strList <> strEdit) Then
                    strEdit = ""
                    myEquals = False
                End If
            End If
        End Sub
        Public Sub Move(ByRef strEdit As String, ByRef strList As String)
            If (myCheckState = CheckState.Checked) Then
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
            Set(ByVal value As CheckState)
                myCheckBox.CheckState = value
            End Set
            Get
                Return myCheckBox.CheckState
            End Get
        End Property
        ''' <summary>
        ''' Works only while the box is Unchecked. An on/off mismatch makes it Indeterminate and
        ''' zeroes the edit limit. Otherwise the limit text is compared until the first mismatch:
        ''' for records (on,"100") then (on,"200"), the edit limit becomes "0", the state stays
        ''' Unchecked, and Move would later copy on and "0" to every record.
        ''' </summary>
        Public Sub Compare(ByRef blnEdit As Boolean, ByRef strEdit As String, _
                           ByRef blnList As Boolean, ByRef strList As String)
            If (myCheckBox.CheckState = CheckState.Unchecked) Then
                If (blnList <> blnEdit) Then
                    myCheckBox.CheckState = CheckState.Indeterminate
                    strEdit = "0"
                    myCheckBox.Equals = False
                Else

                    If (myTextBox.Equals = True) Then
                        If (strList <> strEdit) Then
                            strEdit = "0"
                            myTextBox.Equals = False
                        End If
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Copies both the on-state and the limit together, unless the box is Indeterminate.
        ''' </summary>
        Public Sub Move(ByRef blnEdit As Boolean, ByRef strEdit As String, _
                           ByRef blnList As Boolean, ByRef strList As String)
            If (myCheckBox.CheckState <> CheckState.Indeterminate) Then
                blnList = blnEdit
                strList = strEdit
            End If
        End Sub
    End Class


End Namespace
