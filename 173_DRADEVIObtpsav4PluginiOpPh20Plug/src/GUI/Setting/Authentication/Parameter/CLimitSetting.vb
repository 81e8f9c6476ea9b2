' Holds the edit state of one print-limit block: total, color and black-and-white limits plus a
' clear-counter flag. It works against either a track setting or a user setting through matching
' overload pairs. Compare passes each limit's on/off flag and value from the edited object and
' from a list object to the matching CLimitBox, and passes the counter flags to the check state.
' Move passes the same pairs to each state object's Move, but only for the parts whose Execute
' flag is True. Both flags start False, so a caller must set one or both before Move, or it does
' nothing. Equals combines the four sub-states.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter
    Public Class CLimitSetting

        '!
        '! メンバ変数
        '!
        Private myTotalLimit As New CLimitBox
        Private myColorLimit As New CLimitBox
        Private myBwLimit As New CLimitBox
        Private myClearCounterCheck As New CCheckBox
        ''' <summary>
        ''' Gate for moving the three limit boxes; False by default.
        ''' </summary>
        Private myExecuteLimitSetting As Boolean = False
        ''' <summary>
        ''' Gate for moving the clear-counter flag; False by default and independent of the limit
        ''' gate.
        ''' </summary>
        Private myExecuteCounterSetting As Boolean = False

        '
        'プロパティ
        Public ReadOnly Property Equals() As Boolean
            Get
                ' Starts True and is turned False by any sub-state that reports False; all four
                ' are read without an early exit, e.g. equal total, color and black-and-white
                ' limits with an unequal counter check still give False.
                Equals = True
                If Me.myTotalLimit.Equals = False Then Equals = False
                If Me.myColorLimit.Equals = False Then Equals = False
                If Me.myBwLimit.Equals = False Then Equals = False
                If Me.myClearCounterCheck.Equals = False Then Equals = False
            End Get
        End Property
        '
        Public Property TotalLimit() As CLimitBox
            Get
                TotalLimit = Me.myTotalLimit
            End Get
            Set(ByVal value As CLimitBox)
                Me.myTotalLimit = value
            End Set
        End Property
        '
        Public Property ColorLimit() As CLimitBox
            Get
                ColorLimit = Me.myColorLimit
            End Get
            Set(ByVal value As CLimitBox)
                Me.myColorLimit = value
            End Set
        End Property
        '
        Public Property BwLimit() As CLimitBox
            Get
                BwLimit = Me.myBwLimit
            End Get
            Set(ByVal value As CLimitBox)
                Me.myBwLimit = value
            End Set
        End Property
        '
        Public Property ClearCounterCheck() As CCheckBox
            Get
                ClearCounterCheck = Me.myClearCounterCheck
            End Get
            Set(ByVal value As CCheckBox)
                Me.myClearCounterCheck = value
            End Set
        End Property
        '
        Public Property ExecuteLimitSetting() As Boolean
            Get
                ExecuteLimitSetting = Me.myExecuteLimitSetting
            End Get
            Set(ByVal value As Boolean)
                Me.myExecuteLimitSetting = value
            End Set
        End Property
        '
        Public Property ExecuteCounterSetting() As Boolean
            Get
                ExecuteCounterSetting = Me.myExecuteCounterSetting
            End Get
            Set(ByVal value As Boolean)
                Me.myExecuteCounterSetting = value
            End Set
        End Property

        '!
        '! 機能　：リストとの比較（不一致箇所を未確定にする）
        '! 機能説明：引数との比較を行い、不一致の場合Equal＝Falseにする
        '!
        '! 返り値：なし
        '! 引　数：准備データ(CTrackSetting)
        '!       ：リストデータ(CTrackSetting)
        '! 備　考：未使用
        '!
        Public Sub Compare(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting, _
                           ByRef blnEdit As Boolean, ByVal blnList As Boolean)

            'リミット設定
            Me.myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                                    objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
            ' Color and black-and-white limits follow total in the same edit-then-list argument
            ' order; the counter flag comes from the separate blnEdit/blnList arguments, not from
            ' the setting objects.
            Me.myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                                    objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
            Me.myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                                    objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)

            'カウンタクリア設定
            Me.myClearCounterCheck.Compare(blnEdit, blnList)

        End Sub

        '!
        '! 機能　：リストとの比較（不一致箇所を未確定にする）
        '! 機能説明：引数との比較を行い、不一致の場合Equal＝Falseにする
        '!
        '! 返り値：なし
        '! 引　数：准備データ(CAuthUserSetting)
        '!       ：リストデータ(CAuthUserSetting)
        '! 備　考：未使用
        '!
        Public Sub Compare(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting, _
                           ByRef blnEdit As Boolean, ByVal blnList As Boolean)

            'リミット設定
            Me.myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                                    objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
            ' Body is identical to the CTrackSetting overload; the two differ only in parameter
            ' type, so a change to one needs the same change in the other.
            Me.myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                                    objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
            Me.myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                                    objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)

            'カウンタクリア設定
            Me.myClearCounterCheck.Compare(blnEdit, blnList)

        End Sub

        '!
        '! 機能　：リストへの移動（未確定箇所のリストを更新する）
        '! 機能説明：引数へ移動操作を行う
        '!
        '! 返り値：なし
        '! 引　数：准備データ(CTrackSetting)
        '!       ：リストデータ(CTrackSetting)
        '! 備　考：未使用
        '!
        Public Sub Move(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting, _
                        ByRef blnEdit As Boolean, ByRef blnList As Boolean)

            ' Limit values are passed on only when ExecuteLimitSetting is True; with the default
            ' False all three limit boxes are skipped.
            If (Me.myExecuteLimitSetting = True) Then
                'リミット設定
                Me.myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                                        objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
                Me.myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                                        objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
                Me.myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                                        objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            End If

            ' The counter flag is gated separately, e.g. ExecuteLimitSetting False with
            ' ExecuteCounterSetting True moves only the counter flag and leaves every limit alone.
            If (Me.myExecuteCounterSetting = True) Then
                'カウンタクリア設定
                Me.myClearCounterCheck.Move(blnEdit, blnList)
            End If

        End Sub

        '!
        '! 機能　：リストへの移動（未確定箇所のリストを更新する）
        '! 機能説明：引数へ移動操作を行う
        '!
        '! 返り値：なし
        '! 引　数：准備データ(CAuthUserSetting)
        '!       ：リストデータ(CAuthUserSetting)
        '! 備　考：未使用
        '!
        Public Sub Move(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting, _
                        ByRef blnEdit As Boolean, ByRef blnList As Boolean)

            ' Same limit gate as the CTrackSetting overload.
            If (Me.myExecuteLimitSetting = True) Then
                'リミット設定
                Me.myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                                        objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
                Me.myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                                        objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
                Me.myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                                        objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            End If

            ' Same counter gate, independent of the limit gate above.
            If (Me.myExecuteCounterSetting = True) Then
                'カウンタクリア設定
                Me.myClearCounterCheck.Move(blnEdit, blnList)
            End If

        End Sub

    End Class
End Namespace
