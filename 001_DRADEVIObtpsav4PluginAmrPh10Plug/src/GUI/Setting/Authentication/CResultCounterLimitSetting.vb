' Validates per-category print limit input (total, color, black-and-white) from a dialog, then
' applies the chosen limits or a counter clear to track and user authentication records.
' SetControls must run first: it stores the combo boxes and check boxes and derives each
' category's maximum, which Varidator, VaridatorItem and SetLimitSetting all read later. Varidator
' returns a message key and records the failing control in ErrorPosition. The caller then sets the
' setting values, calculation method and off-to-on flag, and calls UpdateLimitSettingTrack or
' UpdateLimitSettingUser for each record. Both update methods go through SetLimitSetting and mark
' changed Registered records as Modified.
Imports System.Windows.Forms

Namespace GUI.Setting.Authentication
    Public Class CResultCounterLimitSetting
        ''' <summary>
        ''' Upper bounds for each category, filled by SetControls through GetMax; they are shown in
        ''' the labels, checked by VaridatorItem and used to clamp targets in SetLimitSetting.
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
        ''' Only Varidator writes this, and only when it rejects input, so a call that passes leaves
        ''' the earlier value in place.
        ''' </summary>
        Private myErrorPosition As ErrorPositionType = ErrorPositionType.NoError

        Private myTarget As TargetType = TargetType.AllItem
        Private myCalculationMethod As CalculationMethodType = CalculationMethodType.AddCounterValue
        ''' <summary>
        ''' A value of zero or less, such as the -1 default, makes the update methods skip that
        ''' category, so its limit flag and text stay unchanged.
        ''' </summary>
        Private mySettingValueTotal As Integer = -1
        Private mySettingValueColor As Integer = -1
        Private mySettingValueBw As Integer = -1
        ''' <summary>
        ''' When True, a record whose three limits are all off gets each category with a positive
        ''' setting value switched on; a record with any limit already on only has its active limits
        ''' rewritten.
        ''' </summary>
        Private mySettingOffToOn As Boolean = False

        Private myDataCount As Integer
        Private mySelectedItemCount As Integer
        Private myTotalSettingItemCount As Integer
        Private myColorSettingItemCount As Integer
        Private myBwSettingItemCount As Integer

#Region "Enum"
        Public Enum ErrorPositionType
            NoError
            TotalChecked
            ColorChecked
            BwChecked
            TotalLimit
            ColorLimit
            BwLimit
        End Enum
        Public Enum TargetType
            SelectedItem
            AllItem
        End Enum
        Public Enum CalculationMethodType
            AddCounterValue
            AddOriginalLimitValue
        End Enum
#End Region

#Region "Property"
        Public ReadOnly Property ErrorPosition() As ErrorPositionType
            Get
                Return Me.myErrorPosition
            End Get
        End Property
        Public Property Target() As TargetType
            Get
                Return Me.myTarget
            End Get
            Set(ByVal value As TargetType)
                Me.myTarget = value
            End Set
        End Property
        Public Property CalculationMethod() As CalculationMethodType
            Get
                Return Me.myCalculationMethod
            End Get
            Set(ByVal value As CalculationMethodType)
                Me.myCalculationMethod = value
            End Set
        End Property
        Public Property SettingValueTotal() As Integer
            Get
                Return Me.mySettingValueTotal
            End Get
            Set(ByVal value As Integer)
                Me.mySettingValueTotal = value
            End Set
        End Property
        Public Property SettingValueColor() As Integer
            Get
                Return Me.mySettingValueColor
            End Get
            Set(ByVal value As Integer)
                Me.mySettingValueColor = value
            End Set
        End Property
        Public Property SettingValueBw() As Integer
            Get
                Return Me.mySettingValueBw
            End Get
            Set(ByVal value As Integer)
                Me.mySettingValueBw = value
            End Set
        End Property
        Public Property SettingOffToOn() As Boolean
            Get
                Return Me.mySettingOffToOn
            End Get
            Set(ByVal value As Boolean)
                Me.mySettingOffToOn = value
            End Set
        End Property
        Public Property DataCount() As Integer
            Get
                Return Me.myDataCount
            End Get
            Set(ByVal value As Integer)
                Me.myDataCount = value
            End Set
        End Property

        Public Property SelectedItemCount() As Integer
            Get
                Return Me.mySelectedItemCount
            End Get
            Set(ByVal value As Integer)
                Me.mySelectedItemCount = value
            End Set
        End Property
        Public Property TotalSettingItemCount() As Integer
            Get
                Return Me.myTotalSettingItemCount
            End Get
            Set(ByVal value As Integer)
                Me.myTotalSettingItemCount = value
            End Set
        End Property
        Public Property ColorSettingItemCount() As Integer
            Get
                Return Me.myColorSettingItemCount
            End Get
            Set(ByVal value As Integer)
                Me.myColorSettingItemCount = value
            End Set
        End Property
        Public Property BwSettingItemCount() As Integer
            Get
                Return Me.myBwSettingItemCount
            End Get
            Set(ByVal value As Integer)
                Me.myBwSettingItemCount = value
            End Set
        End Property
#End Region

#Region "Public Method"
        ''' <summary>
        ''' Binds the dialog controls and limit bounds from a track setting; this or the user
        ''' overload must run before Varidator or the update methods, because they read the control
        ''' fields and maxima filled here.
        ''' </summary>
        Public Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, _
                                ByVal objComboColor As ComboBox, ByVal objCheckColor As CheckBox, ByVal objLabelColor As Label, _
                                ByVal objComboBw As ComboBox, ByVal objCheckBw As CheckBox, ByVal objLabelbw As Label, _
                                ByVal objTrackSetting As Define.Objects.Auth.CTrackSetting)

            Me.myComboTotal = objComboTotal
            Me.myComboColor = objComboColor
            Me.myComboBw = objComboBw
            Me.myCheckTotal = objCheckTotal
            Me.myCheckColor = objCheckColor
            Me.myCheckBw = objCheckBw
            'Define値より取得
            Me.myLimitMaxTotal = GetMax(objTrackSetting.TotalPrint.Limit)
            Me.myLimitMaxColor = GetMax(objTrackSetting.ColorPrint.Limit)
            Me.myLimitMaxBw = GetMax(objTrackSetting.BwPrint.Limit)
            'Label
            objLabelTotal.Text = "(1-" & Me.myLimitMaxTotal.ToString() & ")"
            objLabelColor.Text = "(1-" & Me.myLimitMaxColor.ToString() & ")"
            objLabelbw.Text = "(1-" & Me.myLimitMaxBw.ToString() & ")"
            'ComboBox
            objComboTotal.MaxLength = objTrackSetting.TotalPrint.Limit.MaxLength
            objComboColor.MaxLength = objTrackSetting.ColorPrint.Limit.MaxLength
            objComboBw.MaxLength = objTrackSetting.BwPrint.Limit.MaxLength
        End Sub
        ''' <summary>
        ''' Same steps as the track overload, reading the define items of an authentication user
        ''' setting.
        ''' </summary>
        Public Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, _
                                ByVal objComboColor As ComboBox, ByVal objCheckColor As CheckBox, ByVal objLabelColor As Label, _
                                ByVal objComboBw As ComboBox, ByVal objCheckBw As CheckBox, ByVal objLabelbw As Label, _
                                ByVal objAuthUserSetting As Define.Objects.Auth.CAuthUserSetting)

            Me.myComboTotal = objComboTotal
            Me.myComboColor = objComboColor
            Me.myComboBw = objComboBw
            Me.myCheckTotal = objCheckTotal
            Me.myCheckColor = objCheckColor
            Me.myCheckBw = objCheckBw
            'Define値より取得
            Me.myLimitMaxTotal = GetMax(objAuthUserSetting.TotalPrint.Limit)
            Me.myLimitMaxColor = GetMax(objAuthUserSetting.ColorPrint.Limit)
            Me.myLimitMaxBw = GetMax(objAuthUserSetting.BwPrint.Limit)
            'Label
            objLabelTotal.Text = "(1-" & Me.myLimitMaxTotal.ToString() & ")"
            objLabelColor.Text = "(1-" & Me.myLimitMaxColor.ToString() & ")"
            objLabelbw.Text = "(1-" & Me.myLimitMaxBw.ToString() & ")"
            'ComboBox
            objComboTotal.MaxLength = objAuthUserSetting.TotalPrint.Limit.MaxLength
            objComboColor.MaxLength = objAuthUserSetting.ColorPrint.Limit.MaxLength
            objComboBw.MaxLength = objAuthUserSetting.BwPrint.Limit.MaxLength
        End Sub
        ''' <summary>
        ''' Uses the define item's Max when it is numeric; otherwise builds a string of MaxLength
        ''' nines, so MaxLength 4 gives "9999", which converts implicitly to 9999. When neither is
        ''' numeric the maximum is 0, and every checked entry is then rejected by VaridatorItem.
        ''' </summary>
        Private Function GetMax(ByVal objDefineItem As Define.Objects.Defines.Parameter.CDefineItem) As Integer
            If IsNumeric(objDefineItem.Max) Then
                Return objDefineItem.Max
            ElseIf IsNumeric(objDefineItem.MaxLength) Then
                Return "".PadLeft(objDefineItem.MaxLength, "9"c)
            End If
            Return 0
        End Function
        ''' <summary>
        ''' Returns a message key, or an empty string when every checked category passes. Checks run
        ''' in the order total, color, black-and-white and stop at the first failure, so
        ''' ErrorPosition names only the first bad control.
        ''' </summary>
        Public Function Varidator() As String
            Dim strErrorMessage As String = ""

            ' Leaving all three categories unchecked is its own error, and it is reported against
            ' the total check box.
            If (Me.IsChecked(Me.myCheckTotal) = False AndAlso Me.IsChecked(Me.myCheckColor) = False AndAlso Me.IsChecked(Me.myCheckBw) = False) Then
                Me.myErrorPosition = ErrorPositionType.TotalChecked
                Return "Message_NoChecked"
            End If
            'エラーチェック
            'Total
            strErrorMessage = Me.VaridatorItem(Me.myComboTotal, Me.myCheckTotal, Me.myLimitMaxTotal)
            If strErrorMessage <> "" Then
                Me.myErrorPosition = ErrorPositionType.TotalLimit
                Return strErrorMessage
            End If
            'Color
            strErrorMessage = Me.VaridatorItem(Me.myComboColor, Me.myCheckColor, Me.myLimitMaxColor)
            If strErrorMessage <> "" Then
                Me.myErrorPosition = ErrorPositionType.ColorLimit
                Return strErrorMessage
            End If
            'Bw
            strErrorMessage = Me.VaridatorItem(Me.myComboBw, Me.myCheckBw, Me.myLimitMaxBw)
            If strErrorMessage <> "" Then
                Me.myErrorPosition = ErrorPositionType.BwLimit
                Return strErrorMessage
            End If

            ' Reaching this line means all three item checks returned an empty string.
            Return strErrorMessage
        End Function


        ''' <summary>
        ''' Indeterminate counts as not checked, so a box in that state is neither validated nor
        ''' counted toward the rule that at least one category is checked.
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
        ''' Unchecked categories always pass. A checked entry must be numeric, contain no minus
        ''' sign, have no more characters than the maximum has digits, and lie in 1..max. With max
        ''' 999, "1000" fails the length test and "0" fails the range test, and both return
        ''' Message_Limit_Over.
        ''' </summary>
        Private Function VaridatorItem(ByVal objCombo As ComboBox, ByVal objCheck As CheckBox, ByVal intLimitMax As Integer) As String
            If Me.IsChecked(objCheck) = True Then
                If IsNumeric(objCombo.Text) = False Then
                    Return "Message_NoNumeric"
                End If
                If InStr(objCombo.Text, "-") Then
                    Return "Message_CannotInputMinus"
                End If
                ' The length test runs before CInt, so an over-long digit string is rejected
                ' before it is converted.
                If Len(objCombo.Text) > Len(intLimitMax.ToString()) Then
                    Return "Message_Limit_Over"
                End If
                If CInt(objCombo.Text) > intLimitMax Or CInt(objCombo.Text) < 1 Then
                    Return "Message_Limit_Over"
                End If
            End If
            Return ""
        End Function

        ''' <summary>
        ''' Applies the stored setting values to one track record's three limits, and leaves the
        ''' record alone when IsEntry is false. Counter values come from the track counter; color
        ''' and black-and-white counts are read through objColorManage.
        ''' </summary>
        Public Sub UpdateLimitSettingTrack(ByVal objTrackInfo As DataObjectV41.Device.UserAuth.CTrackInfo, ByVal objColorManage As DataObjectV41.Device.UserAuth.Parameter.CUserAndTrack)
            With objTrackInfo
                If .IsEntry() = False Then
                    Return
                End If
                Dim blnTotalSetting As Boolean = False
                Dim blnColorSetting As Boolean = False
                Dim blnBwSetting As Boolean = False
                With .TrackSetting
                    ' Because "=" binds tighter than And, this is True only when off-to-on is
                    ' requested and all three limits are currently off. It is computed once before
                    ' any category changes, so turning total on does not stop color and
                    ' black-and-white from being turned on as well.
                    Dim blnChangeOnForcedEnd As Boolean = Me.mySettingOffToOn And (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn) = False
                    If Me.mySettingValueTotal > 0 Then
                        ' IsLimitOn and Limit are passed ByRef, so the new flag and limit text
                        ' from SetLimitSetting are written back into the setting.
                        blnTotalSetting = Me.SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, Me.mySettingValueTotal, .TotalPrint.LimitValue, objTrackInfo.TrackCounter.TotalCounter(False), Me.myLimitMaxTotal, blnChangeOnForcedEnd)
                    End If
                    If Me.mySettingValueColor > 0 Then
                        blnColorSetting = Me.SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, Me.mySettingValueColor, .ColorPrint.LimitValue, objTrackInfo.TrackCounter.ColorCounter(objColorManage), Me.myLimitMaxColor, blnChangeOnForcedEnd)
                    End If
                    If Me.mySettingValueBw > 0 Then
                        blnBwSetting = Me.SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, Me.mySettingValueBw, .BwPrint.LimitValue, objTrackInfo.TrackCounter.BwCounter(objColorManage), Me.myLimitMaxBw, blnChangeOnForcedEnd)
                    End If
                End With
                ' Only a Registered record is switched to Modified; any other edit flag is kept.
                If blnTotalSetting Or blnColorSetting Or blnBwSetting Then
                    If .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered Then
                        .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
            End With
        End Sub

        ''' <summary>
        ''' Same flow as the track version, but for user records; here the total counter is read
        ''' without an argument.
        ''' </summary>
        Public Sub UpdateLimitSettingUser(ByVal objUserInfo As DataObjectV41.Device.UserAuth.CUserInfo, ByVal objColorManage As DataObjectV41.Device.UserAuth.Parameter.CUserAndTrack)
            With objUserInfo
                If .IsEntry() = False Then
                    Return
                End If
                Dim blnTotalSetting As Boolean = False
                Dim blnColorSetting As Boolean = False
                Dim blnBwSetting As Boolean = False
                With .AuthUserSetting
                    Dim blnChangeOnForcedEnd As Boolean = Me.mySettingOffToOn And (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn) = False
                    If Me.mySettingValueTotal > 0 Then
                        blnTotalSetting = Me.SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, Me.mySettingValueTotal, .TotalPrint.LimitValue, objUserInfo.AuthCounter.TotalCounter, Me.myLimitMaxTotal, blnChangeOnForcedEnd)
                    End If
                    If Me.mySettingValueColor > 0 Then
                        blnColorSetting = Me.SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, Me.mySettingValueColor, .ColorPrint.LimitValue, objUserInfo.AuthCounter.ColorCounter(objColorManage), Me.myLimitMaxColor, blnChangeOnForcedEnd)
                    End If
                    If Me.mySettingValueBw > 0 Then
                        blnBwSetting = Me.SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, Me.mySettingValueBw, .BwPrint.LimitValue, objUserInfo.AuthCounter.BwCounter(objColorManage), Me.myLimitMaxBw, blnChangeOnForcedEnd)
                    End If
                End With
                If blnTotalSetting Or blnColorSetting Or blnBwSetting Then
                    If .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered Then
                        .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
            End With
        End Sub
        ''' <summary>
        ''' Computes the new limit and returns True when it wrote one. The base is the current
        ''' counter or the current limit value, chosen by CalculationMethod, plus the setting value,
        ''' clamped to 1..max. With a counter of 950, a setting of 100 and max 999 the result is
        ''' 999; with a limit of 200 and a setting of 50 it is 250. A limit that is off stays off
        ''' unless blnSettingOffToOn is set, in which case it is switched on.
        ''' </summary>
        Private Function SetLimitSetting(ByRef blnLimitOn As Boolean, ByRef strLimit As String, _
                                        ByVal intSettingValue As Integer, ByVal intOriginalLimitValue As Integer, ByVal intOriginalCounterValue As Integer, ByVal intMaxLimitValue As Integer, ByVal blnSettingOffToOn As Boolean) As Boolean
            Dim intTarget As Integer = 0
            SetLimitSetting = False
            Select Case Me.myCalculationMethod
                Case CalculationMethodType.AddCounterValue
                    intTarget = intOriginalCounterValue + intSettingValue
                Case CalculationMethodType.AddOriginalLimitValue
                    intTarget = intOriginalLimitValue + intSettingValue
            End Select
            ' Clamping keeps the written limit within 1..max, the same range VaridatorItem accepts
            ' from the dialog.
            If intTarget > intMaxLimitValue Then
                intTarget = intMaxLimitValue
            ElseIf intTarget < 1 Then
                intTarget = 1
            End If
            If blnLimitOn Then
                strLimit = intTarget.ToString()
                SetLimitSetting = True
            ElseIf blnSettingOffToOn Then
                blnLimitOn = True
                strLimit = intTarget.ToString()
                SetLimitSetting = True
            End If
        End Function


        ''' <summary>
        ''' Flags one track record for a counter clear and marks it Modified if it was Registered.
        ''' Records that are not entered or are already Deleted are skipped, so no clear is
        ''' requested for them.
        ''' </summary>
        Public Sub UpdateCounterClearSettingTrack(ByVal objTrackInfo As DataObjectV41.Device.UserAuth.CTrackInfo)
            With objTrackInfo
                If .IsEntry() = False Then
                    Return
                End If
                If .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    Return
                End If
                .IsExecuteCounterClear = True
                If .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            End With
        End Sub
        ''' <summary>
        ''' User counterpart of the track method, with the same skip rules and flag handling.
        ''' </summary>
        Public Sub UpdateCounterClearSettingUser(ByVal objUserInfo As DataObjectV41.Device.UserAuth.CUserInfo)
            With objUserInfo
                If .IsEntry() = False Then
                    Return
                End If
                If .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    Return
                End If
                .IsExecuteCounterClear = True
                If .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            End With
        End Sub
#End Region

    End Class
End Namespace
