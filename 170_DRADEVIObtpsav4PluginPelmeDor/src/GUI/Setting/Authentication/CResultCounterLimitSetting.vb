' Checks the three print-limit inputs (total, color, black-and-white) taken from bound form
' controls, then writes the entered values into track or user limit settings. SetControls must run
' first: it binds the combo boxes and check boxes and computes the per-category maxima that
' Varidator, SetLimitSetting and the range labels all rely on. A caller then runs Varidator, sets
' the SettingValue, CalculationMethod, SettingOffToOn and IsMonochrom state, and calls
' UpdateLimitSettingTrack or UpdateLimitSettingUser once per record. Each of those goes through
' the shared SetLimitSetting, which computes, clamps and writes one category. The counter-clear
' methods only flag records and move Registered records to Modified.
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace GUI.Setting.Authentication
    Public Class CResultCounterLimitSetting
#Region "Enum"
        ''' <summary>
        ''' Varidator reports TotalChecked when no box is ticked, and reports the Limit value of the
        ''' first field that fails; on success it leaves the previous value in place.
        ''' </summary>
        Public Enum ErrorPositionType
            NoError
            TotalChecked
            ColorChecked
            BwChecked
            TotalLimit
            ColorLimit
            BwLimit
        End Enum
        ''' <summary>
        ''' Stored and returned through Target only; no method in this class branches on it.
        ''' </summary>
        Public Enum TargetType
            SelectedItem
            AllItem
        End Enum
        ''' <summary>
        ''' Chooses the base that SetLimitSetting adds the entered value to: the record's current
        ''' counter, or its existing limit value.
        ''' </summary>
        Public Enum CalculationMethodType
            AddCounterValue
            AddOriginalLimitValue
        End Enum
#End Region

#Region "Member"
        ''' <summary>
        ''' Upper bounds from GetMax, set by SetControls; they are used for the range labels, for
        ''' validation and for clamping in SetLimitSetting.
        ''' </summary>
        Private myLimitMaxTotal As Integer
        Private myLimitMaxColor As Integer
        Private myLimitMaxBw As Integer

        ''' <summary>
        ''' Bound by SetControls and read by Varidator; both sets must be bound before Varidator
        ''' runs.
        ''' </summary>
        Private myComboTotal As ComboBox
        Private myComboColor As ComboBox
        Private myComboBw As ComboBox

        Private myCheckTotal As CheckBox
        Private myCheckColor As CheckBox
        Private myCheckBw As CheckBox

        Private myErrorPosition As ErrorPositionType = CResultCounterLimitSetting.ErrorPositionType.NoError

        Private myTarget As TargetType = CResultCounterLimitSetting.TargetType.AllItem
        Private myCalculationMethod As CalculationMethodType = CResultCounterLimitSetting.CalculationMethodType.AddCounterValue
        ''' <summary>
        ''' -1 means no value was entered; the update methods touch a category only when its value
        ''' is above 0.
        ''' </summary>
        Private mySettingValueTotal As Integer = -1
        Private mySettingValueColor As Integer = -1
        Private mySettingValueBw As Integer = -1
        ''' <summary>
        ''' When True, a record whose three limits are all off gets the entered limits switched on,
        ''' instead of being skipped.
        ''' </summary>
        Private mySettingOffToOn As Boolean = False

        ''' <summary>
        ''' Exposed through properties only; no method in this class reads these counts.
        ''' </summary>
        Private myDataCount, mySelectedItemCount As Integer
        Private myTotalSettingItemCount, myColorSettingItemCount, myBwSettingItemCount As Integer
        ''' <summary>
        ''' Passed to TotalCounter when the total counter is read for the AddCounterValue
        ''' calculation.
        ''' </summary>
        Private myIsMonochrom As Boolean = False
#End Region

#Region "IsMonochrom"
        Public WriteOnly Property IsMonochrom() As Boolean
            Set(ByVal value As Boolean)
                myIsMonochrom = value
            End Set
        End Property
#End Region

#Region "Property"

        Public ReadOnly Property ErrorPosition() As ErrorPositionType
            Get
                Return myErrorPosition
            End Get
        End Property

        Public Property Target() As TargetType
            Set(ByVal value As TargetType)
                myTarget = value
            End Set
            Get
                Return myTarget
            End Get
        End Property

        Public Property CalculationMethod() As CalculationMethodType
            Set(ByVal value As CalculationMethodType)
                myCalculationMethod = value
            End Set
            Get
                Return myCalculationMethod
            End Get
        End Property

        Public Property SettingValueTotal() As Integer
            Set(ByVal value As Integer)
                mySettingValueTotal = value
            End Set
            Get
                Return mySettingValueTotal
            End Get
        End Property

        Public Property SettingValueColor() As Integer
            Set(ByVal value As Integer)
                mySettingValueColor = value
            End Set
            Get
                Return mySettingValueColor
            End Get
        End Property

        Public Property SettingValueBw() As Integer
            Set(ByVal value As Integer)
                mySettingValueBw = value
            End Set
            Get
                Return mySettingValueBw
            End Get
        End Property

        Public Property SettingOffToOn() As Boolean
            Set(ByVal value As Boolean)
                mySettingOffToOn = value
            End Set
            Get
                Return mySettingOffToOn
            End Get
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
            Set(ByVal value As Integer)
                myTotalSettingItemCount = value
            End Set
            Get
                Return myTotalSettingItemCount
            End Get
        End Property

        Public Property ColorSettingItemCount() As Integer
            Set(ByVal value As Integer)
                myColorSettingItemCount = value
            End Set
            Get
                Return myColorSettingItemCount
            End Get
        End Property

        Public Property BwSettingItemCount() As Integer
            Set(ByVal value As Integer)
                myBwSettingItemCount = value
            End Set
            Get
                Return myBwSettingItemCount
            End Get
        End Property
#End Region

#Region "SetControls"
        ''' <summary>
        ''' Track-setting overload; the steps must stay in step with the user-setting overload
        ''' below. With a maximum of 9999, the label reads "(1-9999)".
        ''' </summary>
        Public Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, _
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

            objLabelTotal.Text = "(1-" & myLimitMaxTotal.ToString & ")"
            objLabelColor.Text = "(1-" & myLimitMaxColor.ToString & ")"
            objLabelbw.Text = "(1-" & myLimitMaxBw.ToString & ")"

            ' Limits typing in the combo box to the defined digit count, so the text length stays
            ' within what VaridatorItem accepts.
            objComboTotal.MaxLength = objTrackSetting.TotalPrint.Limit.MaxLength
            objComboColor.MaxLength = objTrackSetting.ColorPrint.Limit.MaxLength
            objComboBw.MaxLength = objTrackSetting.BwPrint.Limit.MaxLength


        End Sub

        ''' <summary>
        ''' User-setting overload, with the same steps as the track overload above.
        ''' </summary>
        Public Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, _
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

            objLabelTotal.Text = "(1-" & myLimitMaxTotal.ToString & ")"
            objLabelColor.Text = "(1-" & myLimitMaxColor.ToString & ")"
            objLabelbw.Text = "(1-" & myLimitMaxBw.ToString & ")"

            objComboTotal.MaxLength = objAuthUserSetting.TotalPrint.Limit.MaxLength
            objComboColor.MaxLength = objAuthUserSetting.ColorPrint.Limit.MaxLength
            objComboBw.MaxLength = objAuthUserSetting.BwPrint.Limit.MaxLength

        End Sub
#End Region

#Region "GetMax"
        ''' <summary>
        ''' Takes the defined Max when it is numeric. Otherwise it builds a string of MaxLength
        ''' nines, so MaxLength 4 gives "9999" and then 9999. It returns 0 when neither value is
        ''' numeric.
        ''' </summary>
        Private Function GetMax(ByVal objDefineItem As Define.Objects.Defines.Parameter.CDefineItem) As Integer
            If (IsNumeric(objDefineItem.Max) = True) Then
                Return CInt(objDefineItem.Max)
            ElseIf (IsNumeric(objDefineItem.MaxLength) = True) Then
                Return CInt("".PadLeft(objDefineItem.MaxLength, "9"c))
            End If
            Return 0
        End Function
#End Region

#Region "Varidator"
        ''' <summary>
        ''' Returns a message key, or "" when all checked fields are valid. The none-checked test
        ''' runs first, then total, color and black-and-white in turn, and the first failure wins
        ''' and sets ErrorPosition.
        ''' </summary>
        Public Function Varidator() As String
            Dim strResult As String = ""

            ' The nested If gives 1 as soon as any of the three boxes is checked, and 0 only when
            ' all three are not.
            Dim intNoChecked As Integer = If(IsChecked(myCheckTotal) = False, If(IsChecked(myCheckColor) = False, If(IsChecked(myCheckBw) = False, 0, 1), 1), 1)
            If (intNoChecked = 0) Then
                myErrorPosition = CResultCounterLimitSetting.ErrorPositionType.TotalChecked
                Return "Message_NoChecked"
            End If


            strResult = VaridatorItem(myComboTotal, myCheckTotal, myLimitMaxTotal)
            If (strResult <> "") Then
                myErrorPosition = CResultCounterLimitSetting.ErrorPositionType.TotalLimit
                Return strResult
            End If

            strResult = VaridatorItem(myComboColor, myCheckColor, myLimitMaxColor)
            If (strResult <> "") Then
                myErrorPosition = CResultCounterLimitSetting.ErrorPositionType.ColorLimit
                Return strResult
            End If

            strResult = VaridatorItem(myComboBw, myCheckBw, myLimitMaxBw)
            If (strResult <> "") Then
                myErrorPosition = CResultCounterLimitSetting.ErrorPositionType.BwLimit
                Return strResult
            End If

            Return strResult
        End Function


        ''' <summary>
        ''' Only Checked counts; Indeterminate and Unchecked both return False.
        ''' </summary>
        Private Function IsChecked(ByVal objCheckBox As CheckBox) As Boolean
            Select Case objCheckBox.CheckState

                Case CheckState.Checked
                    Return True

            End Select
            Return False
        End Function

        ''' <summary>
        ''' Fields whose box is not checked always pass. The tests run in order: numeric, no minus
        ''' sign, digit length, then range.
        ''' </summary>
        Private Function VaridatorItem(ByVal objCombo As ComboBox, ByVal objCheck As CheckBox, ByVal intLimitMax As Integer) As String

            If (IsChecked(objCheck) = True) Then
                If (IsNumeric(objCombo.Text) = False) Then
                    Return "Message_NoNumeric"
                End If
                ' IsNumeric accepts a value such as "-5", so negative input is caught here rather
                ' than by the numeric test.
                If (InStr(objCombo.Text, "-") <> 0) Then
                    Return "Message_CannotInputMinus"
                End If
                ' Compares character counts before any conversion, which keeps CInt from running
                ' on long digit strings. With a maximum of 999, "0100" has 4 characters against 3
                ' and is rejected, even though its value is 100.
                If (Len(objCombo.Text) > Len(intLimitMax.ToString)) Then
                    Return "Message_Limit_Over"
                End If
                ' The accepted range is 1 to the maximum inclusive, so "0" is rejected with the
                ' same key as a value that is too large.
                If (CInt(objCombo.Text) > intLimitMax Or CInt(objCombo.Text) < 1) Then
                    Return "Message_Limit_Over"
                End If
            End If

            Return ""
        End Function

#End Region

        ''' <summary>
        ''' Skips records whose IsEntry is False. IsLimitOn and Limit are passed ByRef, so
        ''' SetLimitSetting's writes reach the record's track setting.
        ''' </summary>
        Public Sub UpdateLimitSettingTrack(ByVal objTrackInfo As Device.UserAuth.CTrackInfo, ByVal objColorManage As Device.UserAuth.Parameter.CUserAndTrack)
            With objTrackInfo
                If (.IsEntry = False) Then
                    Exit Sub
                End If

                Dim blnTotal As Boolean = False
                Dim blnColor As Boolean = False
                Dim blnBw As Boolean = False
                With .TrackSetting
                    ' Computed once, before any category is updated. Otherwise, switching Total on
                    ' would make the record look already limited, and Color and black-and-white
                    ' would be skipped for the same record.
                    Dim blnCalculSettingValueOffToOn As Boolean = mySettingOffToOn And Not (.TotalPrint.IsLimitOn _
                                            Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)

                    If (mySettingValueTotal > 0) Then
                        ' The counter source differs per category: total uses the monochrome flag,
                        ' while color and black-and-white use the color-management parameter.
                        blnTotal = SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, mySettingValueTotal, _
                                                    .TotalPrint.LimitValue, objTrackInfo.TrackCounter.TotalCounter(myIsMonochrom), myLimitMaxTotal, blnCalculSettingValueOffToOn)
                    End If

                    If (mySettingValueColor > 0) Then
                        blnColor = SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, mySettingValueColor, _
                                                    .ColorPrint.LimitValue, objTrackInfo.TrackCounter.ColorCounter(objColorManage), myLimitMaxColor, blnCalculSettingValueOffToOn)
                    End If
                    If (mySettingValueBw > 0) Then
                        blnBw = SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, mySettingValueBw, _
                                                    .BwPrint.LimitValue, objTrackInfo.TrackCounter.BwCounter(objColorManage), myLimitMaxBw, blnCalculSettingValueOffToOn)

                    End If
                End With
                ' Only a Registered record becomes Modified, and only if a category was written;
                ' any other edit flag is left as it is.
                If blnTotal Or blnColor Or blnBw Then
                    If .EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
            End With
        End Sub

        ''' <summary>
        ''' User-record version of UpdateLimitSettingTrack; keep the two in step.
        ''' </summary>
        Public Sub UpdateLimitSettingUser(ByVal objUserInfo As Device.UserAuth.CUserInfo, ByVal objColorManage As Device.UserAuth.Parameter.CUserAndTrack)
            With objUserInfo
                If (.IsEntry = False) Then
                    Exit Sub
                End If

                Dim blnTotal As Boolean = False
                Dim blnColor As Boolean = False
                Dim blnBw As Boolean = False
                With .AuthUserSetting
                    Dim blnCalculSettingValueOffToOn As Boolean = mySettingOffToOn And Not (.TotalPrint.IsLimitOn _
                                            Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)

                    If (mySettingValueTotal > 0) Then
                        blnTotal = SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, mySettingValueTotal, _
                                                    .TotalPrint.LimitValue, objUserInfo.AuthCounter.TotalCounter(myIsMonochrom), myLimitMaxTotal, blnCalculSettingValueOffToOn)
                    End If

                    If (mySettingValueColor > 0) Then
                        blnColor = SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, mySettingValueColor, _
                                                    .ColorPrint.LimitValue, objUserInfo.AuthCounter.ColorCounter(objColorManage), myLimitMaxColor, blnCalculSettingValueOffToOn)
                    End If
                    If (mySettingValueBw > 0) Then
                        blnBw = SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, mySettingValueBw, _
                                                    .BwPrint.LimitValue, objUserInfo.AuthCounter.BwCounter(objColorManage), myLimitMaxBw, blnCalculSettingValueOffToOn)

                    End If
                End With
                If blnTotal Or blnColor Or blnBw Then
                    If .EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If


            End With
        End Sub
        ''' <summary>
        ''' Computes the new limit from the chosen base and clamps it to the range 1 to the maximum.
        ''' It writes the result when the limit is already on, or switches the limit on and writes
        ''' it when blnSettingOffToOn is set. It returns True only when something was written.
        ''' </summary>
        Private Function SetLimitSetting(ByRef blnLimitOn As Boolean, ByRef strLimit As String, _
                                ByVal intSettingValue As Integer, ByVal intOriginalLimitValue As Integer, _
                                ByVal intOriginalCounterValue As Integer, ByVal intMaxLimitValue As Integer, _
                                                        ByVal blnSettingOffToOn As Boolean) As Boolean
            Dim intCalculResult As Integer = 0
            SetLimitSetting = False
            Select Case myCalculationMethod
                Case CalculationMethodType.AddCounterValue
                    ' For example, a counter of 950 plus an entered 100 gives 1050, which the
                    ' clamp below lowers to a maximum of 999.
                    intCalculResult = intOriginalCounterValue + intSettingValue
                Case CalculationMethodType.AddOriginalLimitValue
                    ' For example, an existing LimitValue of 200 plus an entered 50 gives 250; the
                    ' result is written to the Limit string, not back to LimitValue.
                    intCalculResult = intOriginalLimitValue + intSettingValue
            End Select

            If (intCalculResult > intMaxLimitValue) Then
                intCalculResult = intMaxLimitValue
            ElseIf (intCalculResult < 1) Then
                intCalculResult = 1
            End If
            ' A limit that is off and not allowed to turn on stays unchanged, and the function
            ' returns False.
            If (blnLimitOn = True) Then
                strLimit = intCalculResult.ToString
                SetLimitSetting = True
            ElseIf (blnSettingOffToOn = True) Then
                blnLimitOn = True
                strLimit = intCalculResult.ToString
                SetLimitSetting = True
            End If
        End Function
        ''' <summary>
        ''' Marks a track record for counter clearing. Unlike the limit update, a Registered record
        ''' always becomes Modified here.
        ''' </summary>
        Public Sub UpdateCounterClearSettingTrack(ByVal objTrackInfo As Device.UserAuth.CTrackInfo)
            With objTrackInfo
                If (.IsEntry = False) Then
                    Exit Sub
                End If

                ' Deleted records are left alone, so their flag stays Deleted and no clear is
                ' requested on them.
                If .EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    Exit Sub
                End If

                .IsExecuteCounterClear = True
                If .EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    .EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If

            End With
        End Sub
        ''' <summary>
        ''' User-record version of UpdateCounterClearSettingTrack, with the same skips and flag
        ''' change.
        ''' </summary>
        Public Sub UpdateCounterClearSettingUser(ByVal objUserInfo As Device.UserAuth.CUserInfo)
            With objUserInfo
                If (.IsEntry = False) Then
                    Exit Sub
                End If

                If .EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    Exit Sub
                End If

                .IsExecuteCounterClear = True
                If .EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    .EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If

            End With
        End Sub
    End Class
End Namespace
