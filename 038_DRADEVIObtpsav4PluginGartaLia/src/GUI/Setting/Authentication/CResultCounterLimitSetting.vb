' Validates the page-count limit inputs for total, colour and black-and-white printing and applies
' them to track or user authentication records; the Parameter namespace holds helpers that merge
' an edit value with listed values and copy it back. SetControls must run before Varidator,
' because it stores the combo boxes and check boxes and works out each category's maximum from the
' setting definitions. The caller then fills the SettingValue properties, CalculationMethod and
' SettingOffToOn, and calls UpdateLimitSettingTrack or UpdateLimitSettingUser for each record.
' Those methods clamp each new limit and move a Registered record to Modified when any limit was
' written. CCheckBox, CComboBox and CLimitBox turn a differing list value into a mixed state that
' Move then leaves alone.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects


Namespace GUI.Setting.Authentication
    Public Class CResultCounterLimitSetting
        ''' <summary>
        ''' Upper bounds per category, filled by SetControls through GetMax. VaridatorItem checks
        ''' input against them and SetLimitSetting clamps to them.
        ''' </summary>
        Private myLimitMaxTotal As Integer
        Private myLimitMaxColor As Integer
        Private myLimitMaxBw As Integer
        Private myComboTotal As ComboBox
        Private myComboColor As ComboBox
        Private myComboBw As ComboBox
        Private myCheckTotal As CheckBox
        Private myCheckColor As CheckBox
        Private myCheckBw As CheckBox

        ''' <summary>
        ''' Set by Varidator to show which input failed. A passing run does not reset it.
        ''' </summary>
        Private myErrorPosition As ErrorPositionType = ErrorPositionType.NoError
        Private myTarget As TargetType = TargetType.AllItem
        ''' <summary>
        ''' Chooses the base that SetLimitSetting adds the entered value to: the record's current
        ''' counter or its existing limit.
        ''' </summary>
        Private myCalculationMethod As CalculationMethodType = CResultCounterLimitSetting.CalculationMethodType.AddCounterValue
        ''' <summary>
        ''' Only values above zero are applied. The default -1 leaves that category's limit
        ''' untouched in both Update methods.
        ''' </summary>
        Private mySettingValueTotal As Integer = -1
        Private mySettingValueColor As Integer = -1
        Private mySettingValueBw As Integer = -1
        ''' <summary>
        ''' Lets a record whose three limits are all off have the entered limits switched on. It has
        ''' no effect on records where any limit is already on.
        ''' </summary>
        Private mySettingOffToOn As Boolean = False
        Private myDataCount As Integer
        Private mySelectedItemCount As Integer
        Private myTotalSettingItemCount As Integer
        Private myColorSettingItemCount As Integer
        Private myBwSettingItemCount As Integer
        ''' <summary>
        ''' Varidator sets TotalChecked when no counter box is checked, and the matching *Limit
        ''' value for the first field whose text fails.
        ''' </summary>
        Enum ErrorPositionType
            NoError = 0
            TotalChecked
            ColorChecked
            BwChecked
            TotalLimit
            ColorLimit
            BwLimit
        End Enum
        Enum TargetType
            SelectedItem
            AllItem
        End Enum
        ''' <summary>
        ''' AddCounterValue gives counter + entered value. AddOriginalLimitValue gives existing
        ''' limit + entered value.
        ''' </summary>
        Enum CalculationMethodType
            AddCounterValue = 0
            AddOriginalLimitValue
        End Enum
        ReadOnly Property ErrorPosition() As ErrorPositionType
            Get
                Return myErrorPosition
            End Get
        End Property

        Public Property Target() As TargetType
            Get
                Return myTarget
            End Get
            Set(ByVal value As TargetType)
                myTarget = value
            End Set
        End Property

        Public Property CalculationMethod() As CalculationMethodType
            Get
                Return myCalculationMethod
            End Get
            Set(ByVal value As CalculationMethodType)
                myCalculationMethod = value
            End Set
        End Property
        Public Property SettingValueTotal() As Integer
            Get
                Return mySettingValueTotal
            End Get
            Set(ByVal value As Integer)
                mySettingValueTotal = value
            End Set
        End Property
        Public Property SettingValueColor() As Integer
            Get
                Return mySettingValueColor
            End Get
            Set(ByVal value As Integer)
                mySettingValueColor = value
            End Set
        End Property
        Public Property SettingValueBw() As Integer
            Get
                Return mySettingValueBw
            End Get
            Set(ByVal value As Integer)
                mySettingValueBw = value
            End Set
        End Property
        Public Property SettingOffToOn() As Boolean
            Get
                Return mySettingOffToOn
            End Get
            Set(ByVal value As Boolean)
                mySettingOffToOn = value
            End Set
        End Property
        Public Property DataCount() As Integer
            Set(ByVal value As Integer)
                myDataCount = value
            End Set
            Get
                Return myDataCount
            End Get
        End Property
        Public Property SelectedItemCount() As Integer
            Set(ByVal value As Integer)
                mySelectedItemCount = value
            End Set
            Get
                Return mySelectedItemCount
            End Get
        End Property
        Public Property TotalSettingItemCount() As Integer
            Get
                Return myTotalSettingItemCount
            End Get
            Set(ByVal value As Integer)
                myTotalSettingItemCount = value
            End Set
        End Property

        Public Property ColorSettingItemCount() As Integer
            Get
                Return myColorSettingItemCount
            End Get
            Set(ByVal value As Integer)
                myColorSettingItemCount = value
            End Set
        End Property

        Public Property BwSettingItemCount() As Integer
            Get
                Return myBwSettingItemCount
            End Get
            Set(ByVal value As Integer)
                myBwSettingItemCount = value
            End Set
        End Property


        ''' <summary>
        ''' Binds the three check/combo pairs for later validation and derives each maximum from the
        ''' track definition. Each range label then reads "(1-max)", for example "(1-9999)" when the
        ''' maximum is 9999. Each combo's MaxLength comes from the definition, so longer input
        ''' cannot be typed.
        ''' </summary>
        Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, _
                        ByVal objComboColor As ComboBox, ByVal objCheckColor As CheckBox, ByVal objLabelColor As Label, _
                        ByVal objComboBw As ComboBox, ByVal objCheckBw As CheckBox, ByVal objLabelbw As Label, _
                        ByVal objTrackSetting As Define.Objects.Auth.CTrackSetting)
            myComboTotal = objComboTotal
            myComboColor = objComboColor
            myComboBw = objComboBw
            myCheckTotal = objCheckTotal
            myCheckColor = objCheckColor
            myCheckBw = objCheckBw

            myLimitMaxTotal = GetMax(objTrackSetting.TotalPrint.Limit)
            myLimitMaxColor = GetMax(objTrackSetting.ColorPrint.Limit)
            myLimitMaxBw = GetMax(objTrackSetting.BwPrint.Limit)
            ' The label text is built from the same maximum that VaridatorItem and SetLimitSetting
            ' enforce, so the shown range and the checked range stay the same.
            objLabelTotal.Text = "(1-" + myLimitMaxTotal.ToString + ")"
            objLabelColor.Text = "(1-" + myLimitMaxColor.ToString + ")"
            objLabelbw.Text = "(1-" + myLimitMaxBw.ToString + ")"
            objComboTotal.MaxLength = CInt(objTrackSetting.TotalPrint.Limit.MaxLength)
            objComboColor.MaxLength = CInt(objTrackSetting.ColorPrint.Limit.MaxLength)
            objComboBw.MaxLength = CInt(objTrackSetting.BwPrint.Limit.MaxLength)
        End Sub
        ''' <summary>
        ''' Same binding as the track overload, but the maxima and lengths are read from the
        ''' authentication user setting definitions.
        ''' </summary>
        Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, _
                        ByVal objComboColor As ComboBox, ByVal objCheckColor As CheckBox, ByVal objLabelColor As Label, _
                        ByVal objComboBw As ComboBox, ByVal objCheckBw As CheckBox, ByVal objLabelbw As Label, _
                        ByVal objAuthUserSetting As Define.Objects.Auth.CAuthUserSetting)
            myComboTotal = objComboTotal
            myComboColor = objComboColor
            myComboBw = objComboBw
            myCheckTotal = objCheckTotal
            myCheckColor = objCheckColor
            myCheckBw = objCheckBw

            myLimitMaxTotal = GetMax(objAuthUserSetting.TotalPrint.Limit)
            myLimitMaxColor = GetMax(objAuthUserSetting.ColorPrint.Limit)
            myLimitMaxBw = GetMax(objAuthUserSetting.BwPrint.Limit)
            objLabelTotal.Text = "(1-" + myLimitMaxTotal.ToString + ")"
            objLabelColor.Text = "(1-" + myLimitMaxColor.ToString + ")"
            objLabelbw.Text = "(1-" + myLimitMaxBw.ToString + ")"
            objComboTotal.MaxLength = CInt(objAuthUserSetting.TotalPrint.Limit.MaxLength)
            objComboColor.MaxLength = CInt(objAuthUserSetting.ColorPrint.Limit.MaxLength)
            objComboBw.MaxLength = CInt(objAuthUserSetting.BwPrint.Limit.MaxLength)
        End Sub
        ''' <summary>
        ''' Prefers an explicit numeric Max. Otherwise it builds the largest number with MaxLength
        ''' digits: MaxLength "4" pads to "9999" and returns 9999. It returns 0 when neither value
        ''' is numeric.
        ''' </summary>
        Private Function GetMax(ByVal objDefineItem As Defines.Parameter.CDefineItem) As Integer
            If IsNumeric(objDefineItem.Max) = True Then
                Return CInt(objDefineItem.Max)
            End If
            ' A MaxLength above 9 makes a digit string beyond Integer range, so CInt would throw
            ' OverflowException.
            If IsNumeric(objDefineItem.MaxLength) = True Then
                Return CInt("".PadLeft(CInt(objDefineItem.MaxLength), "9"c))
            End If
            ' A maximum of 0 makes every checked entry fail the range test. SetLimitSetting would
            ' then clamp every result down to 0.
            Return 0
        End Function
        ''' <summary>
        ''' Returns a message key, or an empty string when all checked inputs pass. Checks run in a
        ''' fixed order: at least one box checked, then Total, Color and Bw. Only the first failure
        ''' is reported, and ErrorPosition records it.
        ''' </summary>
        Public Function Varidator() As String
            ' A combo whose check box is unchecked is never validated, so at least one must be
            ' checked before the per-field checks mean anything.
            Dim returnStr As String = ""
            'カウンタの選択がない
            If (IsChecked(myCheckTotal) OrElse IsChecked(myCheckColor) OrElse IsChecked(myCheckBw)) = False Then
                myErrorPosition = ErrorPositionType.TotalChecked
                Return "Message_NoChecked"
            End If
            ' Each field is checked against its own maximum from SetControls. Calling this before
            ' SetControls leaves the controls unset.
            returnStr = VaridatorItem(myComboTotal, myCheckTotal, myLimitMaxTotal)
            If returnStr <> "" Then
                myErrorPosition = ErrorPositionType.TotalLimit
                Return returnStr
            End If
            returnStr = VaridatorItem(myComboColor, myCheckColor, myLimitMaxColor)
            If returnStr <> "" Then
                myErrorPosition = ErrorPositionType.ColorLimit
                Return returnStr
            End If
            returnStr = VaridatorItem(myComboBw, myCheckBw, myLimitMaxBw)
            If returnStr <> "" Then
                myErrorPosition = ErrorPositionType.BwLimit
                Return returnStr
            End If
            Return returnStr
        End Function

        ''' <summary>
        ''' Only the fully Checked state counts. Indeterminate is treated as unchecked, so that
        ''' field is skipped.
        ''' </summary>
        Private Function IsChecked(ByVal objCheckBox As CheckBox) As Boolean
            Select Case objCheckBox.CheckState
                Case CheckState.Checked
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Validates one field only when its box is checked. The text must be numeric, contain no
        ''' minus sign, have no more digits than the maximum, and lie in 1..max. An unchecked field
        ''' always passes.
        ''' </summary>
        Private Function VaridatorItem(ByVal objCombo As ComboBox, _
                                       ByVal objCheck As CheckBox, _
                                       ByVal intLimitMax As Integer) As String
            If IsChecked(objCheck) Then
                If Not IsNumeric(objCombo.Text) Then
                    Return "Message_NoNumeric"
                End If
                ' IsNumeric accepts a leading minus, so negative entries are caught here with
                ' their own message before the range test.
                If InStr(objCombo.Text, "-") <> 0 Then
                    Return "Message_CannotInputMinus"
                End If
                ' Length is compared before conversion. With max 9999, the text "00001" has 5
                ' characters, more than 4, so it is rejected even though its value is 1. Over-long
                ' digit strings are also rejected before CInt can overflow.
                If Len(objCombo.Text) > Len(intLimitMax.ToString) Then
                    Return "Message_Limit_Over"
                End If
                ' Or evaluates both sides. Text "0" with max 9999 passes the length test but fails
                ' here because 0 < 1.
                If CInt(objCombo.Text) > intLimitMax Or CInt(objCombo.Text) < 1 Then
                    Return "Message_Limit_Over"
                End If
            End If
            Return ""
        End Function

        ''' <summary>
        ''' Applies the entered limits to one track record. Records that are not entries are
        ''' skipped. Each category is processed only when its SettingValue is above zero. The
        ''' ColorCounter and BwCounter calls take the colour management argument.
        ''' </summary>
        Public Sub UpdateLimitSettingTrack( _
        ByVal objTrackInfo As DataObjectV42.Device.UserAuth.CTrackInfo, _
        ByVal objColorManage As DataObjectV42.Device.UserAuth.Parameter.CUserAndTrack _
        )

            Dim blnTmpResultTotal As Boolean
            Dim blnTmpResultColor As Boolean
            Dim blnTmpResultBw As Boolean
            With objTrackInfo
                ' A record that is not an entry is neither changed nor flagged.
                If Not .IsEntry Then
                    Exit Sub
                End If
                blnTmpResultTotal = False
                blnTmpResultColor = False
                blnTmpResultBw = False
                With .TrackSetting
                    ' Off-to-on switching is allowed only when the option is set and all three
                    ' limits on this record are currently off. If any one is on, the other off
                    ' categories stay off.
                    Dim blnSettingOffToOn As Boolean = mySettingOffToOn And Not (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)
                    ' IsLimitOn and Limit are passed ByRef, so VB writes any change
                    ' SetLimitSetting makes back into these properties after the call.
                    If mySettingValueTotal > 0 Then
                        blnTmpResultTotal = SetLimitSetting(.TotalPrint.IsLimitOn, _
                                         .TotalPrint.Limit, _
                                         mySettingValueTotal, _
                                         .TotalPrint.LimitValue, _
                                         objTrackInfo.TrackCounter.TotalCounter(False), _
                                         myLimitMaxTotal, _
                                         blnSettingOffToOn)
                    End If
                    If mySettingValueColor > 0 Then
                        blnTmpResultColor = SetLimitSetting(.ColorPrint.IsLimitOn, _
                                         .ColorPrint.Limit, _
                                         mySettingValueColor, _
                                         .ColorPrint.LimitValue, _
                                         objTrackInfo.TrackCounter.ColorCounter(objColorManage), _
                                         myLimitMaxColor, _
                                         blnSettingOffToOn)
                    End If
                    If mySettingValueBw > 0 Then
                        blnTmpResultBw = SetLimitSetting(.BwPrint.IsLimitOn, _
                                         .BwPrint.Limit, _
                                         mySettingValueBw, _
                                         .BwPrint.LimitValue, _
                                         objTrackInfo.TrackCounter.BwCounter(objColorManage), _
                                         myLimitMaxBw, _
                                         blnSettingOffToOn)

                    End If
                End With
                ' Only a Registered record moves to Modified. Other edit states, such as Appended,
                ' are kept when limits change.
                If blnTmpResultTotal Or blnTmpResultColor Or blnTmpResultBw Then
                    If .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered Then
                        .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
            End With
        End Sub
        ''' <summary>
        ''' User-record counterpart of UpdateLimitSettingTrack. It takes its counters from
        ''' AuthCounter and its settings from AuthUserSetting, and follows the same skip, off-to-on
        ''' and flagging rules.
        ''' </summary>
        Public Sub UpdateLimitSettingUser( _
                ByVal objUserInfo As DataObjectV42.Device.UserAuth.CUserInfo, _
                ByVal objColorManage As DataObjectV42.Device.UserAuth.Parameter.CUserAndTrack)
            Dim blnTmpResultTotal As Boolean
            Dim blnTmpResultColor As Boolean
            Dim blnTmpResultBw As Boolean
            With objUserInfo
                If Not .IsEntry Then
                    Exit Sub
                End If
                blnTmpResultTotal = False
                blnTmpResultColor = False
                blnTmpResultBw = False
                With .AuthUserSetting
                    ' Evaluated once, before any category is changed, so turning Total on here
                    ' does not block Color and Bw from also being switched on.
                    Dim blnSettingOffToOn As Boolean = mySettingOffToOn And Not (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)
                    If mySettingValueTotal > 0 Then
                        blnTmpResultTotal = SetLimitSetting(.TotalPrint.IsLimitOn, _
                                         .TotalPrint.Limit, _
                                         mySettingValueTotal, _
                                         .TotalPrint.LimitValue, _
                                         objUserInfo.AuthCounter.TotalCounter, _
                                         myLimitMaxTotal, _
                                         blnSettingOffToOn)
                    End If
                    If mySettingValueColor > 0 Then
                        blnTmpResultColor = SetLimitSetting(.ColorPrint.IsLimitOn, _
                                        .ColorPrint.Limit, _
                                        mySettingValueColor, _
                                        .ColorPrint.LimitValue, _
                                        objUserInfo.AuthCounter.ColorCounter(objColorManage), _
                                        myLimitMaxColor, _
                                         blnSettingOffToOn)
                    End If
                    If mySettingValueBw > 0 Then
                        blnTmpResultBw = SetLimitSetting(.BwPrint.IsLimitOn, _
                                        .BwPrint.Limit, _
                                        mySettingValueBw, _
                                        .BwPrint.LimitValue, _
                                        objUserInfo.AuthCounter.BwCounter(objColorManage), _
                                        myLimitMaxBw, _
                                         blnSettingOffToOn)
                    End If
                End With
                If blnTmpResultTotal Or blnTmpResultColor Or blnTmpResultBw Then
                    If .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered Then
                        .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
            End With
        End Sub
        ''' <summary>
        ''' Computes the new limit, clamps it to 1..max, and stores it as text. It returns True when
        ''' it wrote a limit. If the limit is off and off-to-on is not allowed, it returns False and
        ''' changes nothing.
        ''' </summary>
        Private Function SetLimitSetting(ByRef blnLimitOn As Boolean, ByRef strLimit As String, ByVal intSettingValue As Integer, _
                                         ByVal intOriginalLimitValue As Integer, _
                                         ByVal intOriginalCounterValue As Integer, ByVal intMaxLimitValue As Integer, _
                                         ByVal blnSettingOffToOn As Boolean) As Boolean
            Dim resultValue As Integer
            resultValue = 0
            SetLimitSetting = False
            ' Example: counter 120 plus entry 50 gives 170 with AddCounterValue. An existing limit
            ' of 9990 plus 50 gives 10040 with AddOriginalLimitValue.
            Select Case myCalculationMethod
                Case CalculationMethodType.AddCounterValue
                    resultValue = intOriginalCounterValue + intSettingValue
                Case CalculationMethodType.AddOriginalLimitValue
                    resultValue = intOriginalLimitValue + intSettingValue
            End Select
            ' Clamping continues the example: 10040 with max 9999 becomes 9999. The lower bound of
            ' 1 is applied only when the value is not above the maximum, so a maximum of 0 yields
            ' 0.
            If resultValue > intMaxLimitValue Then
                resultValue = intMaxLimitValue
            Else
                If resultValue < 1 Then
                    resultValue = 1
                End If
            End If
            ' An active limit is always overwritten with the new value, even when the value did
            ' not change, and the method reports True.
            If blnLimitOn Then
                strLimit = resultValue.ToString
                SetLimitSetting = True
            Else
                ' When switching is allowed, the limit is turned on through the ByRef flag in the
                ' same step that writes its value.
                If blnSettingOffToOn Then
                    'Off->Onに設定新規設定の場合
                    blnLimitOn = True

                    strLimit = resultValue.ToString
                    SetLimitSetting = True
                End If
            End If

        End Function
        ''' <summary>
        ''' Marks a track record for a counter clear. Records that are not entries, and Appended
        ''' records, are left untouched. A Registered record becomes Modified so the change is
        ''' picked up.
        ''' </summary>
        Public Sub UpdateCounterClearSettingTrack(ByVal objTrackInfo As DataObjectV42.Device.UserAuth.CTrackInfo)
            With objTrackInfo
                If Not .IsEntry() Then
                    Exit Sub
                End If
                '追加の場合には既にカウンタクリア処理が行われている。
                If .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    Exit Sub
                End If

                ' Only sets a request flag. The counters are not cleared here.
                .IsExecuteCounterClear = True

                ' Records already Modified keep that state. Only Registered records change state.
                If .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            End With
        End Sub
        ''' <summary>
        ''' User-record counterpart of UpdateCounterClearSettingTrack, with the same entry and
        ''' Appended skips and the same Registered-to-Modified step.
        ''' </summary>
        Public Sub UpdateCounterClearSettingUser(ByVal objUserInfo As DataObjectV42.Device.UserAuth.CUserInfo)
            With objUserInfo
                If Not .IsEntry() Then
                    Exit Sub
                End If
                '追加の場合には既にカウンタクリア処理が行われている。
                If .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    Exit Sub
                End If

                ' As with tracks, this requests a clear rather than performing it.
                .IsExecuteCounterClear = True

                If .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            End With
        End Sub
    End Class

End Namespace

Namespace GUI.Setting.Authentication.Parameter
    ''' <summary>
    ''' Wraps one CLimitBox for the box number limit. It reads BoxNumberLimit from track or user
    ''' settings, feeding Compare and, when enabled, Move.
    ''' </summary>
    Public Class CBoxLimitSetting
        ''' <summary>
        ''' Created eagerly, so Compare and Move work without BoxLimit being assigned first.
        ''' </summary>
        Private myBoxLimit As New CLimitBox
        ''' <summary>
        ''' Gates both Move overloads. While False, list settings are never written back.
        ''' </summary>
        Private myExecuteBoxLimitSetting As Boolean = False

        ReadOnly Property [Equals]() As Boolean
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

        ''' <summary>
        ''' Merges the listed track's box number limit into the edit copy. CLimitBox.Compare turns
        ''' any difference into the mixed state or a "0" limit text.
        ''' </summary>
        Public Sub Compare(ByRef objEdit As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, _
                           ByVal objList As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting)
            With myBoxLimit
                .Compare(objEdit.BoxNumberLimit.IsLimitOn, _
                         objEdit.BoxNumberLimit.Limit, _
                         objList.BoxNumberLimit.IsLimitOn, _
                         objList.BoxNumberLimit.Limit)
            End With
        End Sub
        Public Sub Compare(ByRef objEdit As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                           ByVal objList As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting)
            With myBoxLimit
                .Compare(objEdit.BoxNumberLimit.IsLimitOn, _
                         objEdit.BoxNumberLimit.Limit, _
                         objList.BoxNumberLimit.IsLimitOn, _
                         objList.BoxNumberLimit.Limit)
            End With
        End Sub

        ''' <summary>
        ''' Copies the edit box number limit to the list object only when box limit setting is
        ''' enabled. CLimitBox.Move further skips it when the on/off state is mixed.
        ''' </summary>
        Public Sub Move(ByRef objEdit As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, _
                        ByVal objList As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting)
            If myExecuteBoxLimitSetting Then

                With myBoxLimit
                    .Move(objEdit.BoxNumberLimit.IsLimitOn, _
                             objEdit.BoxNumberLimit.Limit, _
                             objList.BoxNumberLimit.IsLimitOn, _
                             objList.BoxNumberLimit.Limit)
                End With
            End If
        End Sub
        Public Sub Move(ByRef objEdit As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                        ByVal objList As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting)


            If myExecuteBoxLimitSetting Then

                With myBoxLimit
                    .Move(objEdit.BoxNumberLimit.IsLimitOn, _
                             objEdit.BoxNumberLimit.Limit, _
                             objList.BoxNumberLimit.IsLimitOn, _
                             objList.BoxNumberLimit.Limit)
                End With
            End If
        End Sub
    End Class


    ''' <summary>
    ''' Tracks whether a boolean matches across compared values. State moves only from Unchecked to
    ''' Indeterminate, so once any pair differs, later Compare calls keep it mixed.
    ''' </summary>
    Public Class CCheckBox
        Private myCheckState As CheckState = CheckState.Unchecked
        Private myEquals As Boolean = True

        Public Property [Equals]() As Boolean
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
        ''' <summary>
        ''' Only an Unchecked state is tested, and blnEdit is not written here. Example: edit True
        ''' against list False turns the state Indeterminate and Equals False.
        ''' </summary>
        Public Sub Compare(ByRef blnEdit As Boolean, ByVal blnList As Boolean)
            If myCheckState = CheckState.Unchecked Then
                If blnList <> blnEdit Then
                    myCheckState = CheckState.Indeterminate
                    myEquals = False
                End If
            End If
        End Sub
        ''' <summary>
        ''' A mixed (Indeterminate) value is not copied, so each list keeps its own boolean. Any
        ''' other state writes the edit value into the list.
        ''' </summary>
        Public Sub Move(ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            If myCheckState <> CheckState.Indeterminate Then
                blnList = blnEdit
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Tracks whether a text value matches across compared values. The first mismatch blanks the
    ''' edit text and stops further comparison.
    ''' </summary>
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

        Public Property [Equals]() As Boolean
            Get
                Return myEquals
            End Get
            Set(ByVal value As Boolean)
                myEquals = value
            End Set
        End Property
        ''' <summary>
        ''' Once Equals is False, later calls return at once. The blank edit text then stays blank
        ''' rather than being compared again.
        ''' </summary>
        Public Sub Compare(ByRef strEdit As String, _
                           ByRef strList As String)
            If myEquals Then

                If strList <> strEdit Then
                    strEdit = ""
                    myEquals = False
                End If
            End If
        End Sub
        ''' <summary>
        ''' Unlike CCheckBox.Move, this copies only when the state is fully Checked. Unchecked and
        ''' Indeterminate both leave the list text alone.
        ''' </summary>
        Public Sub Move(ByRef strEdit As String, _
                        ByRef strList As String)
            If myCheckState = CheckState.Checked Then
                strList = strEdit
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Combines an on/off flag (CCheckBox) with a limit text (CTextBox). It is Equals only when
    ''' both parts still match.
    ''' </summary>
    Public Class CLimitBox

        Private myCheckBox As New CCheckBox
        Private myTextBox As New CTextBox

        ReadOnly Property [Equals]() As Boolean
            Get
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
        ''' <summary>
        ''' An on/off mismatch makes the flag mixed and sets the edit text to "0". The texts are
        ''' compared only while the on/off values agree. Example: (True,"100") against (True,"200")
        ''' sets the edit text to "0" and marks the text unequal.
        ''' </summary>
        Public Sub Compare(ByRef blnEdit As Boolean, _
        ByRef strEdit As String, _
                           ByRef blnList As Boolean, _
        ByRef strList As String)
            ' Once the flag is Indeterminate, further comparisons are skipped entirely, so the "0"
            ' text written by the first mismatch stays.
            If myCheckBox.CheckState = CheckState.Unchecked Then
                If blnList <> blnEdit Then
                    myCheckBox.CheckState = CheckState.Indeterminate
                    strEdit = "0"
                    myCheckBox.Equals = False
                Else

                    'チェックON/OFFが一致する
                    If myTextBox.Equals Then
                        ' After the first text mismatch, myTextBox.Equals stays False, so later
                        ' differing values are not compared again.
                        If strList <> strEdit Then
                            strEdit = "0"
                            myTextBox.Equals = False
                        End If
                    End If
                End If
            End If

        End Sub
        ''' <summary>
        ''' Copies the on/off flag and the limit text together unless the flag is mixed. In the
        ''' mixed case each list entry keeps both of its own values.
        ''' </summary>
        Public Sub Move(ByRef blnEdit As Boolean, _
                        ByRef strEdit As String, _
                        ByRef blnList As Boolean, _
                        ByRef strList As String)
            If myCheckBox.CheckState <> CheckState.Indeterminate Then
                blnList = blnEdit
                strList = strEdit
            End If
        End Sub
    End Class



End Namespace
