' Detects whether several track or user settings share the same box limit flag and limit text,
' then copies edited values back into each one. Compare is called for each listed setting against
' one edit object. The first mismatch moves the state to Indeterminate or puts a placeholder into
' the edit value, and that state persists across later calls. Move then copies edit values into a
' listed setting according to the recorded check state. CBoxLimitSetting applies this to the box
' number limit through CLimitBox and only moves values when ExecuteBoxLimitSetting is set.
Imports System.Windows.Forms

Namespace GUI.Setting.Authentication.Parameter
    Public Class CBoxLimitSetting
        Private myBoxLimit As CLimitBox
        ''' <summary>
        ''' Starts False, and while it is False both Move overloads do nothing.
        ''' </summary>
        Private myExecuteBoxLimitSetting As Boolean

        Public Sub New()
            Me.myBoxLimit = New CLimitBox()
            Me.myExecuteBoxLimitSetting = False
        End Sub
#Region "Property"
        ''' <summary>
        ''' Stays True until some Compare call finds a differing flag or limit.
        ''' </summary>
        Public ReadOnly Property Equals() As Boolean
            Get
                Return Me.myBoxLimit.Equals
            End Get
        End Property
        Public Property BoxLimit() As CLimitBox
            Get
                Return Me.myBoxLimit
            End Get
            Set(ByVal value As CLimitBox)
                Me.myBoxLimit = value
            End Set
        End Property
        Public Property ExecuteBoxLimitSetting() As Boolean
            Get
                Return Me.myExecuteBoxLimitSetting
            End Get
            Set(ByVal value As Boolean)
                Me.myExecuteBoxLimitSetting = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Compares one listed setting's box number limit with the edit copy; on a mismatch,
        ''' placeholder values are written into objEdit.
        ''' </summary>
        Public Sub Compare(ByRef objEdit As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByVal objList As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting)
            With Me.myBoxLimit
                .Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit _
                         , objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
            End With
        End Sub
        Public Sub Compare(ByRef objEdit As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objList As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting)
            With Me.myBoxLimit
                .Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit _
                         , objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
            End With
        End Sub

        ''' <summary>
        ''' Copies the edited box limit into the listed setting only when ExecuteBoxLimitSetting is
        ''' True and the flag was not left Indeterminate.
        ''' </summary>
        Public Sub Move(ByRef objEdit As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByVal objList As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting)
            If Me.myExecuteBoxLimitSetting Then

                With Me.myBoxLimit
                    .Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit _
                             , objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
                End With
            End If
        End Sub
        Public Sub Move(ByRef objEdit As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objList As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting)
            If Me.myExecuteBoxLimitSetting Then

                With Me.myBoxLimit
                    .Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit _
                             , objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
                End With
            End If
        End Sub

    End Class

    Public Class CCheckBox
        Private myCheckState As CheckState
        Private myEquals As Boolean

        Public Sub New()
            Me.myCheckState = CheckState.Unchecked
            Me.myEquals = True
        End Sub
#Region "Property"
        Public Property Equals() As Boolean
            Get
                Return Me.myEquals
            End Get
            Set(ByVal value As Boolean)
                Me.myEquals = value
            End Set
        End Property
        Public Property CheckState() As CheckState
            Get
                Return Me.myCheckState
            End Get
            Set(ByVal value As CheckState)
                Me.myCheckState = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Acts only while the state is Unchecked, so after a difference has made it Indeterminate,
        ''' later comparisons leave the state and Equals unchanged.
        ''' </summary>
        Public Sub Compare(ByRef blnEdit As Boolean, ByVal blnList As Boolean)
            If Me.myCheckState = CheckState.Unchecked AndAlso blnList <> blnEdit Then
                Me.myCheckState = CheckState.Indeterminate
                Me.myEquals = False
            End If
        End Sub

        ''' <summary>
        ''' Indeterminate means the listed values disagreed, so each listed flag is kept; in any
        ''' other state the edit flag is copied.
        ''' </summary>
        Public Sub Move(ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            If Me.myCheckState <> CheckState.Indeterminate Then
                blnList = blnEdit
            End If
        End Sub

    End Class
    Public Class CComboBox
        Private myCheckState As CheckState
        Private myEquals As Boolean

        Public Sub New()
            Me.myCheckState = CheckState.Unchecked
            Me.myEquals = True
        End Sub

#Region "Property"
        Public Property CheckState() As CheckState
            Get
                Return Me.myCheckState
            End Get
            Set(ByVal value As CheckState)
                Me.myCheckState = value
            End Set
        End Property
        Public Property Equals() As Boolean
            Get
                Return Me.myEquals
            End Get
            Set(ByVal value As Boolean)
                Me.myEquals = value
            End Set
        End Property
#End Region
        ''' <summary>
        ''' The first differing string blanks the edit text and clears Equals, and later calls then
        ''' do nothing.
        ''' </summary>
        Public Sub Compare(ByRef strEdit As String, ByRef strList As String)
            If Me.myEquals AndAlso strList <> strEdit Then
                strEdit = ""
                Me.myEquals = False
            End If
        End Sub
        Public Sub Move(ByRef strEdit As String, ByRef strList As String)
            ' Copying needs an explicit Checked state here, so both Unchecked and Indeterminate
            ' leave the list value as it is.
            If Me.myCheckState = CheckState.Checked Then
                strList = strEdit
            End If
        End Sub
    End Class
    Public Class CLimitBox
        Private myCheckBox As CCheckBox
        Private myTextBox As CTextBox

        Public Sub New()
            Me.myCheckBox = New CCheckBox()
            Me.myTextBox = New CTextBox()
        End Sub

#Region "Property"
        Public ReadOnly Property Equals() As Boolean
            Get
                ' And evaluates both sides, so the limit counts as equal only if neither the flag
                ' nor the text differed.
                Return Me.myCheckBox.Equals And Me.myTextBox.Equals
            End Get
        End Property
        Public Property CheckState() As CheckState
            Get
                Return Me.myCheckBox.CheckState
            End Get
            Set(ByVal value As CheckState)
                Me.myCheckBox.CheckState = value
            End Set
        End Property
#End Region
        ''' <summary>
        ''' A flag mismatch takes priority: the state becomes Indeterminate and the edit limit
        ''' becomes "0". Limit texts are compared only when the flags agree, and a text mismatch
        ''' sets the edit limit to "0" while the check state stays Unchecked. For example, with an
        ''' edit limit of "100" and a listed limit of "200", both on, the edit limit becomes "0" and
        ''' the text is marked unequal.
        ''' </summary>
        Public Sub Compare(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)
            'チェックボックスが未設定の場合
            If Me.myCheckBox.CheckState = CheckState.Unchecked Then
                'リミットの設定値が異なる場合
                If blnList <> blnEdit Then
                    Me.myCheckBox.CheckState = CheckState.Indeterminate
                    strEdit = "0"
                    Me.myCheckBox.Equals = False
                ElseIf Me.myTextBox.Equals AndAlso strList <> strEdit Then
                    strEdit = "0"
                    Me.myTextBox.Equals = False
                End If
            End If
        End Sub
        Public Sub Move(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)
            ' The flag and the limit are copied together, so a mismatch in the text alone still
            ' copies the edit limit; only a flag mismatch blocks both.
            If Me.myCheckBox.CheckState <> CheckState.Indeterminate Then
                blnList = blnEdit
                strList = strEdit
            End If
        End Sub
    End Class

End Namespace
