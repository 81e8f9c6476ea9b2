' Holds the comparison and apply state for the print limits of one group or user: a total, a color
' and a black-and-white limit box, plus a clear-counter check. Compare gives each part the edited
' value and its list-side counterpart. Equals then reports True only while all four parts report
' True. Move hands the same pairs to each part's Move, but only for the sections whose Execute
' flag a caller has switched on, and both flags start False. Each method has two overloads that do
' the same work, one for CTrackSetting and one for CAuthUserSetting, since both expose TotalPrint,
' ColorPrint and BwPrint with IsLimitOn and Limit.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Namespace GUI.Setting.Authentication.Parameter
    '---------------------------------------------------------------------------------------------------------
    ' Purpose   :   Store variable for Authentication parameter is of Group and User
    '
    ' Revision  :   1  2011/April/02
    '---------------------------------------------------------------------------------------------------------
    Public Class CLimitSetting

        ''' <summary>
        ''' Each part starts as a fresh instance, so the properties below return a usable object
        ''' unless a caller assigns Nothing.
        ''' </summary>
        Private myTotalLimit As New CLimitBox()
        Private myColorLimit As New CLimitBox()
        Private myBwLimit As New CLimitBox()
        Private myClearCounterCheck As New CCheckBox()
        ''' <summary>
        ''' Both Execute flags start False, so Move does nothing at all until a caller sets the
        ''' matching flag; Compare never reads them.
        ''' </summary>
        Private myExecuteLimitSetting As Boolean = False
        Private myExecuteCounterSetting As Boolean = False
        ' ===================================================================
        ' Name: Equals
        ' Desc: Return compare status
        ' ===================================================================
        Public ReadOnly Property Equals() As Boolean
            Get
                ' Uses And rather than AndAlso, so all four Equals values are read on every call;
                ' the result is True only when each one is True.
                Return myTotalLimit.Equals And myColorLimit.Equals _
                        And myBwLimit.Equals And myClearCounterCheck.Equals
            End Get
        End Property
        ''' <summary>
        ''' The setter replaces the held object outright, so whatever an earlier Compare recorded in
        ''' the old object no longer counts toward Equals or Move.
        ''' </summary>
        Public Property TotalLimit() As CLimitBox
            Get
                Return myTotalLimit
            End Get
            Set(ByVal Value As CLimitBox)
                myTotalLimit = Value
            End Set
        End Property
        Public Property ColorLimit() As CLimitBox
            Get
                Return myColorLimit
            End Get
            Set(ByVal Value As CLimitBox)
                myColorLimit = Value
            End Set
        End Property
        Public Property BwLimit() As CLimitBox
            Get
                Return myBwLimit
            End Get
            Set(ByVal Value As CLimitBox)
                myBwLimit = Value
            End Set
        End Property
        Public Property ClearCounterCheck() As CCheckBox
            Get
                Return myClearCounterCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myClearCounterCheck = Value
            End Set
        End Property
        ' ===================================================================
        ' Name: ExecuteLimitSetting
        ' Desc: Indicate that Used Limit setting whether is executed
        ' ===================================================================
        Public Property ExecuteLimitSetting() As Boolean
            Get
                Return myExecuteLimitSetting
            End Get
            Set(ByVal Value As Boolean)
                myExecuteLimitSetting = Value
            End Set
        End Property
        ' ===================================================================
        ' Name: ExecuteCounterSetting
        ' Desc: Indicate that Clear Counter setting whether is executed
        ' ===================================================================
        Public Property ExecuteCounterSetting() As Boolean
            Get
                Return myExecuteCounterSetting
            End Get
            Set(ByVal Value As Boolean)
                myExecuteCounterSetting = Value
            End Set
        End Property
        ' ===================================================================
        ' Name: Compare
        ' Desc: Compare boolean vaule between user edit value and information from device
        ' ===================================================================
        Public Sub Compare(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting, _
                        ByRef blnEdit As Boolean, ByVal blnList As Boolean)
            ' Each limit box gets the edited on/off flag and limit first and the list-side pair
            ' second, while the clear-counter check gets the two booleans passed in. No flag gates
            ' Compare, so every call reaches all four parts whatever ExecuteLimitSetting and
            ' ExecuteCounterSetting hold.
            myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                                 objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
            myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                                 objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
            myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                                 objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            myClearCounterCheck.Compare(blnEdit, blnList)
        End Sub
        ' ===================================================================
        ' Name: Compare
        ' Desc: Compare boolean vaule between user edit value and information from device
        ' ===================================================================
        Public Sub Compare(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting, _
                        ByRef blnEdit As Boolean, ByVal blnList As Boolean)
            ' Same steps as the CTrackSetting overload, for a CAuthUserSetting pair; keep both
            ' overloads in step when one of them changes.
            myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                                 objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
            myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                                 objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
            myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                                 objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            myClearCounterCheck.Compare(blnEdit, blnList)
        End Sub
        ' ===================================================================
        ' Name: Move
        ' Desc: Apply user settings to device
        ' ===================================================================
        Public Sub Move(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting, _
                           ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            ' The three limit boxes move together as one section under ExecuteLimitSetting, so
            ' this class offers no way to move only the color limit.
            If myExecuteLimitSetting Then
                myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                                  objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
                myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                                  objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
                myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                                  objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            End If
            ' The clear-counter check is gated on its own, so limits can be applied without the
            ' counter or the other way round. Example: with ExecuteLimitSetting True and
            ' ExecuteCounterSetting False, the three limit Moves run and this one is skipped.
            If myExecuteCounterSetting Then
                myClearCounterCheck.Move(blnEdit, blnList)
            End If
        End Sub
        ' ===================================================================
        ' Name: Move
        ' Desc: Apply user settings to device
        ' ===================================================================
        Public Sub Move(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting, _
                           ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            ' Mirror of the CTrackSetting Move for CAuthUserSetting; the same two flags decide
            ' which sections run, and with both False the call changes nothing.
            If myExecuteLimitSetting Then
                myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                                  objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
                myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                                  objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
                myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                                  objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            End If
            If myExecuteCounterSetting Then
                myClearCounterCheck.Move(blnEdit, blnList)
            End If
        End Sub
    End Class
End Namespace
