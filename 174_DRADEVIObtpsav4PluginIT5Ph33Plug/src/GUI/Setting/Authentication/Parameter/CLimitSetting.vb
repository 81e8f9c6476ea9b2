' Tracks, for a set of users edited together, whether the total, color and black-and-white print
' limits and the clear-counter flag agree, and copies those values between two setting objects.
' Compare hands each edit and list value pair to its own CLimitBox or CCheckBox and ignores the
' two Execute flags. Move is gated by those flags: the three limits move together only when
' ExecuteLimitSetting is True, and the clear-counter value moves only when ExecuteCounterSetting
' is True. The CTrackSetting and CAuthUserSetting overloads have identical bodies, each reading
' IsLimitOn and Limit from TotalPrint, ColorPrint and BwPrint.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter
    Public Class CLimitSetting
        Private myTotalLimit As New CLimitBox
        Private myColorLimit As New CLimitBox
        Private myBwLimit As New CLimitBox
        ''' <summary>
        ''' Both Execute flags start False, so Move on a fresh instance copies nothing until a
        ''' caller sets one of them.
        ''' </summary>
        Private myExecuteLimitSetting As Boolean = False
        Private myExecuteCounterSetting As Boolean = False
        Private myClearCounterCheck As New CCheckBox

        ''' <summary>
        ''' Uses And, not AndAlso, so all four children's Equals are read; the result is True only
        ''' when each of them reports True.
        ''' </summary>
        Public ReadOnly Property Equals() As Boolean
            Get
                Return Me.myTotalLimit.Equals And Me.myColorLimit.Equals And Me.myBwLimit.Equals() And Me.myClearCounterCheck.Equals()
            End Get
        End Property

        Public Property TotalLimit() As CLimitBox
            Get
                Return Me.myTotalLimit
            End Get
            Set(MyVal As CLimitBox)
                Me.myTotalLimit = MyVal
            End Set
        End Property

        Public Property ColorLimit() As CLimitBox
            Get
                Return Me.myColorLimit
            End Get
            Set(MyVal As CLimitBox)
                Me.myColorLimit = MyVal
            End Set
        End Property

        Public Property BwLimit() As CLimitBox
            Get
                Return Me.myBwLimit
            End Get
            Set(MyVal As CLimitBox)
                Me.myBwLimit = MyVal
            End Set
        End Property

        Public Property ClearCounterCheck() As CCheckBox
            Get
                Return Me.myClearCounterCheck
            End Get
            Set(MyVal As CCheckBox)
                Me.myClearCounterCheck = MyVal
            End Set
        End Property

        Public Property ExecuteLimitSetting() As Boolean
            Get
                Return Me.myExecuteLimitSetting
            End Get
            Set(MyVal As Boolean)
                Me.myExecuteLimitSetting = MyVal
            End Set
        End Property

        Public Property ExecuteCounterSetting() As Boolean
            Get
                Return Me.myExecuteCounterSetting
            End Get
            Set(MyVal As Boolean)
                Me.myExecuteCounterSetting = MyVal
            End Set
        End Property

        ''' <summary>
        ''' Each limit box gets four values: the edit side's on/off flag and limit, then the list
        ''' side's. blnList is ByVal here, so this call cannot change the caller's list-side counter
        ''' flag.
        ''' </summary>
        Public Sub Compare(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting, ByRef blnEdit As Boolean, ByVal blnList As Boolean)
            Me.myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
            Me.myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
            Me.myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            Me.myClearCounterCheck.Compare(blnEdit, blnList)
        End Sub

        Public Sub Compare(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting, ByRef blnEdit As Boolean, ByVal blnList As Boolean)
            Me.myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
            Me.myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
            Me.myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            Me.myClearCounterCheck.Compare(blnEdit, blnList)
        End Sub

        ''' <summary>
        ''' Unlike Compare, blnList is ByRef, so the clear-counter check's Move is handed the
        ''' caller's own list-side variable rather than a copy.
        ''' </summary>
        Public Sub Move(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting, ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            If Me.myExecuteLimitSetting Then
                Me.myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
                Me.myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
                Me.myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            End If
            ' This gate is independent of the limit gate above, so either group can move without
            ' the other.
            If Me.myExecuteCounterSetting Then
                Me.myClearCounterCheck.Move(blnEdit, blnList)
            End If
        End Sub

        ''' <summary>
        ''' Same gating as the CTrackSetting overload; a change to one body has to be repeated in
        ''' the other to keep the two kinds of setting in step.
        ''' </summary>
        Public Sub Move(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting, ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            If Me.myExecuteLimitSetting Then
                Me.myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
                Me.myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
                Me.myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            End If
            If Me.myExecuteCounterSetting Then
                Me.myClearCounterCheck.Move(blnEdit, blnList)
            End If

        End Sub
    End Class
End Namespace
