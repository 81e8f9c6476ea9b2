' Validates per-counter print limits entered in three combo-box/check-box pairs (total, color,
' monochrome) and applies them to track or user entries. SetControls binds the controls and
' derives each counter's maximum from its definition item. Varidator then checks the checked rows
' in the order total, color, monochrome, and records in ErrorPosition where the first failure
' lies. The SettingValue properties and CalculationMethod, set by the caller, drive
' UpdateLimitSettingTrack and UpdateLimitSettingUser. These route each counter through
' SetLimitSetting and mark registered entries as modified, while the counter-clear methods only
' flag entries for clearing.
Namespace GUI.Setting.Authentication
Public Class CResultCounterLimitSetting

#Region " Constants "

#Region " Enum "

    ''' <summary>
    ''' Identifies which control a validation failure belongs to. Varidator assigns TotalChecked,
    ''' TotalLimit, ColorLimit or BwLimit, and NoError is the starting value.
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

    Public Enum TargetType
        SelectedItem
        AllItem
    End Enum

    ''' <summary>
    ''' Selects the base that SetLimitSetting adds the entered value to: the entry's current counter
    ''' reading, or its existing limit value.
    ''' </summary>
    Public Enum CalculationMethodType
        AddCounterValue
        AddOriginalLimitValue
    End Enum

#End Region

#End Region

#Region " Propertys "

    ''' <summary>モノクロ機かを設定します。</summary>
    Public WriteOnly Property IsMonochrom As Boolean
        Set(ByVal value As Boolean)
            myIsMonochrom = value
        End Set
    End Property
    ''' <summary>
    ''' Passed to TotalCounter when the total counter is read in both update methods; the property
    ''' is write-only, so callers cannot read it back.
    ''' </summary>
    Private myIsMonochrom As Boolean = False

    ''' <summary>
    ''' Upper bounds per counter, filled by SetControls through GetMax. They cap entered values in
    ''' VaridatorItem and clamp computed limits in SetLimitSetting, and they stay 0 until
    ''' SetControls runs.
    ''' </summary>
    Private myLimitMaxTotal, myLimitMaxColor, myLimitMaxBw As Integer
    ''' <summary>
    ''' Controls bound by SetControls and read later by Varidator, so SetControls has to be called
    ''' first.
    ''' </summary>
    Private myComboTotal, myComboColor, myComboBw As ComboBox
    Private myCheckTotal, myCheckColor, myCheckBw As CheckBox
    Private myErrorPosition As ErrorPositionType = ErrorPositionType.NoError
    Private myTarget As TargetType = TargetType.AllItem
    Private myCalculationMethod As CalculationMethodType = CalculationMethodType.AddCounterValue
    ''' <summary>
    ''' A value of 0 or less, such as the default -1, tells the update methods to leave that
    ''' counter's limit untouched; only positive values are applied.
    ''' </summary>
    Private mySettingValueTotal As Integer = -1
    Private mySettingValueColor As Integer = -1
    Private mySettingValueBw As Integer = -1
    ''' <summary>
    ''' When True, an entry whose three limits are all off can have them switched on by
    ''' SetLimitSetting; otherwise only limits that are already on are rewritten.
    ''' </summary>
    Private mySettingOffToOn As Boolean = False

    Public ReadOnly Property ErrorPosition() As ErrorPositionType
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

    ''' <summary>データ数</summary>
    Public Property DataCount() As Integer
        Get
            Return myDataCount
        End Get
        Set(ByVal value As Integer)
            myDataCount = value
        End Set
    End Property
    Private myDataCount As Integer

    ''' <summary>選択されている項目の数</summary>
    Public Property SelectedItemCount() As Integer
        Get
            Return mySelectedItemCount
        End Get
        Set(ByVal value As Integer)
            mySelectedItemCount = value
        End Set
    End Property
    Private mySelectedItemCount As Integer

    ''' <summary>トータルカウンターの設定数</summary>
    Public Property TotalSettingItemCount() As Integer
        Get
            Return myTotalSettingItemCount
        End Get
        Set(ByVal value As Integer)
            myTotalSettingItemCount = value
        End Set
    End Property
    Private myTotalSettingItemCount As Integer

    ''' <summary>カラーカウンターの設定数</summary>
    Public Property ColorSettingItemCount() As Integer
        Get
            Return myColorSettingItemCount
        End Get
        Set(ByVal value As Integer)
            myColorSettingItemCount = value
        End Set
    End Property
    Private myColorSettingItemCount As Integer

    ''' <summary>モノクロカウンターの設定数</summary>
    Public Property BwSettingItemCount() As Integer
        Get
            Return myBwSettingItemCount
        End Get
        Set(ByVal value As Integer)
            myBwSettingItemCount = value
        End Set
    End Property
    Private myBwSettingItemCount As Integer

#End Region

#Region " Sub "

    ''' <summary>
    ''' Binds the controls and derives the maxima from a track setting definition. Each label shows
    ''' the allowed range, so a maximum of 999 gives "(1-999)", and each combo's MaxLength is taken
    ''' from the definition's MaxLength.
    ''' </summary>
    Public Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, ByVal objComboColor As ComboBox, ByVal objCheckColor As CheckBox, ByVal objLabelColor As Label, ByVal objComboBw As ComboBox, ByVal objCheckBw As CheckBox, ByVal objLabelbw As Label, ByVal objTrackSetting As IT5Ph33Plugin.Define.Objects.Auth.CTrackSetting)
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
        objComboTotal.MaxLength = CInt(objTrackSetting.TotalPrint.Limit.MaxLength)
        objComboColor.MaxLength = CInt(objTrackSetting.ColorPrint.Limit.MaxLength)
        objComboBw.MaxLength = CInt(objTrackSetting.BwPrint.Limit.MaxLength)

    End Sub

    ''' <summary>
    ''' Same binding as the track overload, with the maxima and lengths taken from a user setting
    ''' definition instead.
    ''' </summary>
    Public Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, ByVal objComboColor As ComboBox, ByVal objCheckColor As CheckBox, ByVal objLabelColor As Label, ByVal objComboBw As ComboBox, ByVal objCheckBw As CheckBox, ByVal objLabelbw As Label, ByVal objAuthUserSetting As IT5Ph33Plugin.Define.Objects.Auth.CAuthUserSetting)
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
        objComboTotal.MaxLength = CInt(objAuthUserSetting.TotalPrint.Limit.MaxLength)
        objComboColor.MaxLength = CInt(objAuthUserSetting.ColorPrint.Limit.MaxLength)
        objComboBw.MaxLength = CInt(objAuthUserSetting.BwPrint.Limit.MaxLength)
    End Sub

    ''' <summary>
    ''' Prefers a numeric Max. Otherwise it builds the largest number with MaxLength digits:
    ''' MaxLength 3 pads an empty string to "999" and returns 999. With neither value numeric it
    ''' returns 0, and a MaxLength of 10 or more yields a number beyond Integer, so CInt throws.
    ''' </summary>
    Private Function GetMax(ByVal objDefineItem As IT5Ph33Plugin.Define.Objects.Defines.Parameter.CDefineItem) As Integer
        If IsNumeric(objDefineItem.Max) = True Then
            Return CInt(objDefineItem.Max)
        ElseIf IsNumeric(objDefineItem.MaxLength) = True Then
            Return CInt("".PadLeft(CInt(objDefineItem.MaxLength), "9"c))
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Returns an empty string when the input is acceptable, otherwise a message key, and the first
    ''' failing row in the order total, color, monochrome wins. ErrorPosition keeps its previous
    ''' value when an empty string is returned.
    ''' </summary>
    Public Function Varidator() As String

        Dim strMessage As String = ""
        Dim blnChecked As Boolean
        blnChecked = (Me.IsChecked(myCheckTotal) OrElse Me.IsChecked(myCheckColor) OrElse Me.IsChecked(myCheckBw))


        ' With no row checked nothing would be applied, so this case is reported against the total
        ' row.
        If blnChecked = False Then
            myErrorPosition = ErrorPositionType.TotalChecked
            Return "Message_NoChecked"
        Else
            strMessage = Me.VaridatorItem(myComboTotal, myCheckTotal, myLimitMaxTotal)
            If strMessage <> "" Then
                myErrorPosition = ErrorPositionType.TotalLimit
                Return strMessage
            Else
                strMessage = Me.VaridatorItem(myComboColor, myCheckColor, myLimitMaxColor)
                If strMessage <> "" Then
                    myErrorPosition = ErrorPositionType.ColorLimit
                    Return strMessage
                Else
                    strMessage = Me.VaridatorItem(myComboBw, myCheckBw, myLimitMaxBw)
                    If strMessage <> "" Then
                        myErrorPosition = ErrorPositionType.BwLimit
                        Return strMessage
                    End If

                End If

            End If


        End If


        Return strMessage

    End Function

    ''' <summary>
    ''' Indeterminate counts as not checked, so a row in the mixed state is neither validated nor
    ''' counted by Varidator.
    ''' </summary>
    Private Function IsChecked(ByVal objCheckBox As CheckBox) As Boolean
        Select Case objCheckBox.CheckState
            Case System.Windows.Forms.CheckState.Checked
                Return True
            Case Else
                Return False

        End Select
    End Function

    ''' <summary>
    ''' Unchecked rows always pass. The length test runs before CInt, so an overlong entry is
    ''' rejected without being converted: with a maximum of 999 the text "1000" fails on length.
    ''' Text within the length must still lie between 1 and the maximum, so "0" also gives
    ''' Message_Limit_Over.
    ''' </summary>
    Private Function VaridatorItem(ByVal objCombo As ComboBox, ByVal objCheck As CheckBox, ByVal intLimitMax As Integer) As String

        If Me.IsChecked(objCheck) = True Then
            If IsNumeric(objCombo.Text) = False Then
                Return "Message_NoNumeric"
            ElseIf InStr(objCombo.Text, "-") <> 0 Then
                Return "Message_CannotInputMinus"
            ElseIf Len(objCombo.Text) > Len(intLimitMax.ToString) Then
                Return "Message_Limit_Over"
            ElseIf CInt(objCombo.Text) > intLimitMax Or CInt(objCombo.Text) < 1 Then
                Return "Message_Limit_Over"
            End If
        End If
        Return ""
    End Function

#Region " Update Command "

    ''' <summary>
    ''' Applies the entered values to one track entry and skips entries whose IsEntry is False. Each
    ''' counter is processed only when its SettingValue is positive, and the entry moves from
    ''' Registered to Modified only if at least one limit was written.
    ''' </summary>
    Public Sub UpdateLimitSettingTrack(ByVal objTrackInfo As DataObjectV67.Device.UserAuth.CTrackInfo, ByVal objColorManage As DataObjectV67.Device.UserAuth.Parameter.CUserAndTrack)

        With objTrackInfo
            If .IsEntry = False Then
                Exit Sub
            End If
            Dim blnChangeTotal As Boolean = False
            Dim blnChangeColor As Boolean = False
            Dim blnChangeBw As Boolean = False

            With .TrackSetting
                ' Computed once, before any counter is updated, so switching the total limit on
                ' below does not stop color and monochrome from being switched on for the same
                ' entry.
                Dim blnAdjust As Boolean = Me.mySettingOffToOn And Not (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)

                If Me.mySettingValueTotal > 0 Then
                    ' The ByRef arguments let SetLimitSetting write the on flag and the limit text
                    ' back into the entry's setting.
                    blnChangeTotal = Me.SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, Me.mySettingValueTotal, .TotalPrint.LimitValue, CInt(objTrackInfo.TrackCounter.TotalCounter(myIsMonochrom)), myLimitMaxTotal, blnAdjust)
                End If
                If Me.mySettingValueColor > 0 Then
                    blnChangeColor = Me.SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, Me.mySettingValueColor, .ColorPrint.LimitValue, CInt(objTrackInfo.TrackCounter.ColorCounter(objColorManage)), myLimitMaxColor, blnAdjust)
                End If
                If Me.mySettingValueBw > 0 Then
                    blnChangeBw = Me.SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, Me.mySettingValueBw, .BwPrint.LimitValue, CInt(objTrackInfo.TrackCounter.BwCounter(objColorManage)), myLimitMaxBw, blnAdjust)
                End If

            End With
            ' Entries in other edit states, such as an appended entry, keep their flag.
            If (blnChangeTotal Or blnChangeColor Or blnChangeBw) AndAlso .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered Then
                .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same flow as UpdateLimitSettingTrack, reading counters from the user's AuthCounter and
    ''' writing into AuthUserSetting.
    ''' </summary>
    Public Sub UpdateLimitSettingUser(ByVal objUserInfo As DataObjectV67.Device.UserAuth.CUserInfo, ByVal objColorManage As DataObjectV67.Device.UserAuth.Parameter.CUserAndTrack)

        With objUserInfo
            If .IsEntry = False Then
                Exit Sub
            End If
            Dim blnChangeTotal As Boolean = False
            Dim blnChangeColor As Boolean = False
            Dim blnChangeBw As Boolean = False

            With .AuthUserSetting
                Dim blnAdjust As Boolean = Me.mySettingOffToOn And Not (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)

                If Me.mySettingValueTotal > 0 Then
                    blnChangeTotal = Me.SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, Me.mySettingValueTotal, .TotalPrint.LimitValue, CInt(objUserInfo.AuthCounter.TotalCounter(myIsMonochrom)), myLimitMaxTotal, blnAdjust)
                End If
                If Me.mySettingValueColor > 0 Then
                    blnChangeColor = Me.SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, Me.mySettingValueColor, .ColorPrint.LimitValue, CInt(objUserInfo.AuthCounter.ColorCounter(objColorManage)), myLimitMaxColor, blnAdjust)
                End If
                If Me.mySettingValueBw > 0 Then
                    blnChangeBw = Me.SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, Me.mySettingValueBw, .BwPrint.LimitValue, CInt(objUserInfo.AuthCounter.BwCounter(objColorManage)), myLimitMaxBw, blnAdjust)
                End If
            End With
            If (blnChangeTotal Or blnChangeColor Or blnChangeBw) AndAlso .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered Then
                .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds the new limit from the chosen base plus the entered value and clamps it to
    ''' 1..maximum. It writes the limit only if the limit is already on or off-to-on switching is
    ''' allowed, and returns whether it wrote. Example: AddCounterValue with counter 950, value 100
    ''' and maximum 999 gives 1050, which is clamped to 999.
    ''' </summary>
    Private Function SetLimitSetting(ByRef blnLimitOn As Boolean, ByRef strLimit As String, ByVal intSettingValue As Integer, ByVal intOriginalLimitValue As Integer, ByVal intOriginalCounterValue As Integer, ByVal intMaxLimitValue As Integer, ByVal blnSettingOffToOn As Boolean) As Boolean
        Dim intValue As Integer = 0
        Dim blnChange As Boolean = False

        Select Case myCalculationMethod
            Case CalculationMethodType.AddCounterValue
                intValue = intOriginalCounterValue + intSettingValue
            Case CalculationMethodType.AddOriginalLimitValue
                intValue = intOriginalLimitValue + intSettingValue
        End Select

        '最大値を超えるならば最大値まで
        '1未満であれば1
        If intValue > intMaxLimitValue Then
            intValue = intMaxLimitValue
        ElseIf intValue < 1 Then
            intValue = 1
        End If

        ' A limit that is off and not allowed to switch on stays as it is, and the method returns
        ' False.
        If blnLimitOn = True Then
            strLimit = intValue.ToString
            blnChange = True
        ElseIf blnSettingOffToOn = True Then
            blnLimitOn = True
            strLimit = intValue.ToString
            blnChange = True
        End If

        Return blnChange
    End Function
#End Region

#Region " Clear Command "

    ''' <summary>
    ''' Flags an existing track entry for a counter clear. Entries whose IsEntry is False or that
    ''' are in the Appended state are left alone, and Registered entries become Modified.
    ''' </summary>
    Public Sub UpdateCounterClearSettingTrack(ByVal objTrackInfo As DataObjectV67.Device.UserAuth.CTrackInfo)
        With objTrackInfo
            If .IsEntry = True Then
                If .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    Exit Sub
                End If
                .IsExecuteCounterClear = True
                If .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same rule as the track version, applied to a user entry.
    ''' </summary>
    Public Sub UpdateCounterClearSettingUser(ByVal objUserInfo As DataObjectV67.Device.UserAuth.CUserInfo)
        With objUserInfo
            If .IsEntry = True Then
                If .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    Exit Sub
                End If
                .IsExecuteCounterClear = True
                If .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            End If
        End With
    End Sub

#End Region

#End Region

End Class
End Namespace
