' Validates and applies bulk print-limit edits for track and user entries, and provides helper
' classes that merge many entries' settings into one editing state. The caller first binds the
' form's combo boxes, check boxes and labels through SetControls, which also sets each category's
' upper limit. Varidator then checks the entered values. The caller fills the SettingValue
' properties, CalculationMethod and SettingOffToOn, and calls UpdateLimitSettingTrack or
' UpdateLimitSettingUser once per entry; both route each category through SetLimitSetting. In the
' Parameter namespace, Compare folds each list entry's value into a shared edit state and marks
' differences, and Move writes the edit value back to an entry unless the state says the entries
' disagreed.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Logic
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Auth


Namespace GUI.Setting.Authentication
    ''' <summary>
    ''' Holds the bound controls, the upper limits derived from the definition items, and the values
    ''' to add, so that one instance can validate the form once and then update many entries with
    ''' the same settings.
    ''' </summary>
    Public Class CResultCounterLimitSetting
        ''' <summary>
        ''' Upper limits for total, color and black-and-white counts, filled by SetControls through
        ''' GetMax; they stay 0 until SetControls runs.
        ''' </summary>
        Private myLimitMaxTotal As Integer
        Private myLimitMaxColor As Integer
        Private myLimitMaxBw As Integer

        ''' <summary>
        ''' Control references stored by SetControls and read by Varidator, so SetControls must be
        ''' called before validation.
        ''' </summary>
        Private myComboTotal As ComboBox
        Private myComboColor As ComboBox
        Private myComboBw As ComboBox
        Private myCheckTotal As CheckBox
        Private myCheckColor As CheckBox
        Private myCheckBw As CheckBox

        ''' <summary>
        ''' Set by Varidator to the first failing item; a passing run leaves the previous value in
        ''' place.
        ''' </summary>
        Private myErrorPosition As ErrorPositionType = ErrorPositionType.NoError
        Private myTarget As TargetType = TargetType.AllItem
        Private myCalculationMethod As CalculationMethodType = CalculationMethodType.AddCounterValue

        ''' <summary>
        ''' The default -1 means the category is not touched: the update methods only call
        ''' SetLimitSetting when a value is greater than 0.
        ''' </summary>
        Private mySettingValueTotal As Integer = -1
        Private mySettingValueColor As Integer = -1
        Private mySettingValueBw As Integer = -1
        ''' <summary>
        ''' When True, an entry whose three limits are all off may have them switched on by the
        ''' update methods; entries with any limit already on are only rewritten.
        ''' </summary>
        Private mySettingOffToOn As Boolean = False

        Private myDataCount As Integer
        Private mySelectedItemCount As Integer

        Private myTotalSettingItemCount As Integer
        Private myColorSettingItemCount As Integer
        Private myBwSettingItemCount As Integer

        Public ReadOnly Property ErrorPosition() As ErrorPositionType
            Get
                Return myErrorPosition
            End Get
        End Property

        Public Property Target() As TargetType
            Get
                Return myTarget
            End Get
            Set(ByVal Value As TargetType)
                myTarget = Value
            End Set
        End Property

        Public Property CalculationMethod() As CalculationMethodType
            Get
                Return myCalculationMethod
            End Get
            Set(ByVal Value As CalculationMethodType)
                myCalculationMethod = Value
            End Set
        End Property


        Public Property SettingValueTotal() As Integer
            Get
                Return mySettingValueTotal
            End Get
            Set(ByVal Value As Integer)
                mySettingValueTotal = Value
            End Set
        End Property

        Public Property SettingValueColor() As Integer
            Get
                Return mySettingValueColor
            End Get
            Set(ByVal Value As Integer)
                mySettingValueColor = Value
            End Set
        End Property

        Public Property SettingValueBw() As Integer
            Get
                Return mySettingValueBw
            End Get
            Set(ByVal Value As Integer)
                mySettingValueBw = Value
            End Set
        End Property

        Public Property SettingOffToOn() As Boolean
            Get
                Return mySettingOffToOn
            End Get
            Set(ByVal Value As Boolean)
                mySettingOffToOn = Value
            End Set
        End Property

        Public Property DataCount() As Integer
            Get
                Return myDataCount
            End Get
            Set(ByVal Value As Integer)
                myDataCount = Value
            End Set
        End Property

        Public Property SelectedItemCount() As Integer
            Get
                Return mySelectedItemCount
            End Get
            Set(ByVal Value As Integer)
                mySelectedItemCount = Value
            End Set
        End Property

        Public Property TotalSettingItemCount() As Integer
            Get
                Return myTotalSettingItemCount
            End Get
            Set(ByVal Value As Integer)
                myTotalSettingItemCount = Value
            End Set
        End Property

        Public Property ColorSettingItemCount() As Integer
            Get
                Return myColorSettingItemCount
            End Get
            Set(ByVal Value As Integer)
                myColorSettingItemCount = Value
            End Set
        End Property

        Public Property BwSettingItemCount() As Integer
            Get
                Return myBwSettingItemCount
            End Get
            Set(ByVal Value As Integer)
                myBwSettingItemCount = Value
            End Set
        End Property

        ''' <summary>
        ''' Binds the controls for a track setting definition. Each label shows the accepted range,
        ''' e.g. "(1-99999)" for a derived maximum of 99999, and each combo's MaxLength comes from
        ''' the definition's MaxLength.
        ''' </summary>
        Public Sub SetControls(ByVal objComboTotal As ComboBox, _
                                      ByVal objCheckTotal As CheckBox, _
                                      ByVal objLabelTotal As Label, _
                                      ByVal objComboColor As ComboBox, _
                                      ByVal objCheckColor As CheckBox, _
                                      ByVal objLabelColor As Label, _
                                      ByVal objComboBw As ComboBox, _
                                      ByVal objCheckBw As CheckBox, _
                                      ByVal objLabelbw As Label, _
                                      ByVal objTrackSetting As Define.Objects.Auth.CTrackSetting)
            ' These references must be stored before Varidator runs, because it reads the check
            ' boxes and combo texts through them.
            myComboTotal = objComboTotal
            myComboColor = objComboColor
            myComboBw = objComboBw
            myCheckTotal = objCheckTotal
            myCheckColor = objCheckColor
            myCheckBw = objCheckBw
            '上限値（1つ目の引数がTotalPrintの上限値)
            myLimitMaxTotal = GetMax(objTrackSetting.TotalPrint.Limit)
            myLimitMaxColor = GetMax(objTrackSetting.ColorPrint.Limit)
            myLimitMaxBw = GetMax(objTrackSetting.BwPrint.Limit)
            objLabelTotal.Text = "(1-" & myLimitMaxTotal.ToString & ")"
            objLabelColor.Text = "(1-" & myLimitMaxColor.ToString & ")"
            objLabelbw.Text = "(1-" & myLimitMaxBw.ToString & ")"
            '文字数(2つ目の引数)
            objComboTotal.MaxLength = CInt(objTrackSetting.TotalPrint.Limit.MaxLength)
            objComboColor.MaxLength = CInt(objTrackSetting.ColorPrint.Limit.MaxLength)
            objComboBw.MaxLength = CInt(objTrackSetting.BwPrint.Limit.MaxLength)
        End Sub

        ''' <summary>
        ''' Same binding as the track overload, but the limits and lengths come from a user setting
        ''' definition.
        ''' </summary>
        Public Sub SetControls(ByVal objComboTotal As ComboBox, _
                                      ByVal objCheckTotal As CheckBox, _
                                      ByVal objLabelTotal As Label, _
                                      ByVal objComboColor As ComboBox, _
                                      ByVal objCheckColor As CheckBox, _
                                      ByVal objLabelColor As Label, _
                                      ByVal objComboBw As ComboBox, _
                                      ByVal objCheckBw As CheckBox, _
                                      ByVal objLabelbw As Label, _
                                      ByVal objAuthUserSetting As Define.Objects.Auth.CAuthUserSetting)
            myComboTotal = objComboTotal
            myComboColor = objComboColor
            myComboBw = objComboBw
            myCheckTotal = objCheckTotal
            myCheckColor = objCheckColor
            myCheckBw = objCheckBw

            '上限値（1つ目の引数がTotalPrintの上限値)
            myLimitMaxTotal = GetMax(objAuthUserSetting.TotalPrint.Limit)
            myLimitMaxColor = GetMax(objAuthUserSetting.ColorPrint.Limit)
            myLimitMaxBw = GetMax(objAuthUserSetting.BwPrint.Limit)
            objLabelTotal.Text = "(1-" & myLimitMaxTotal.ToString & ")"
            objLabelColor.Text = "(1-" & myLimitMaxColor.ToString & ")"
            objLabelbw.Text = "(1-" & myLimitMaxBw.ToString & ")"
            '文字数(2つ目の引数)
            objComboTotal.MaxLength = CInt(objAuthUserSetting.TotalPrint.Limit.MaxLength)
            objComboColor.MaxLength = CInt(objAuthUserSetting.ColorPrint.Limit.MaxLength)
            objComboBw.MaxLength = CInt(objAuthUserSetting.BwPrint.Limit.MaxLength)
        End Sub


        ''' <summary>
        ''' Uses Max when it is numeric. Otherwise it builds the largest number with MaxLength
        ''' digits, e.g. MaxLength 4 pads "" to "9999" and returns 9999. When neither is numeric,
        ''' the limit is 0.
        ''' </summary>
        Private Function GetMax(ByVal objDefineItem As CDefineItem) As Integer
            If IsNumeric(objDefineItem.Max) Then
                Return CInt(objDefineItem.Max)
            End If
            If IsNumeric(objDefineItem.MaxLength) Then
                ' PadLeft on an empty string yields exactly MaxLength '9' characters, which CInt
                ' then converts.
                Return CInt("".PadLeft(CInt(objDefineItem.MaxLength), "9"c))
            End If
            Return 0
        End Function

        ''' <summary>
        ''' Returns a message key, or "" on success. The no-check test runs first, then total, color
        ''' and black-and-white in that order, and only the first failure is reported, with
        ''' ErrorPosition set to match.
        ''' </summary>
        Public Function Varidator() As String

            Dim strReturn As String = ""

            'UC_251 CB4で追加ここから------------------------------------------------------------
            Dim blnFlag As Integer

            blnFlag = 0

            ' The nested checks amount to "at least one of the three boxes is checked"; blnFlag
            ' stays 0 only when all three are unchecked.
            If Not IsChecked(myCheckTotal) Then
                If Not IsChecked(myCheckColor) Then
                    If Not IsChecked(myCheckBw) Then
                        blnFlag = 0
                    Else
                        blnFlag = 1
                    End If
                Else
                    blnFlag = 1
                End If
            Else
                blnFlag = 1
            End If

            ' With nothing checked there is nothing to apply, so the error is tied to the total
            ' check box.
            If blnFlag = 0 Then
                myErrorPosition = ErrorPositionType.TotalChecked    'UC_30 CB4で追加
                Return "Message_NoChecked"
            End If
            'UC_251 CB4で追加ここまで------------------------------------------------------------

            'TRACK RESULT: TotalCount
            strReturn = VaridatorItem(myComboTotal, myCheckTotal, myLimitMaxTotal)
            If strReturn <> "" Then
                myErrorPosition = ErrorPositionType.TotalLimit
                Return strReturn
            End If

            'TRACK RESULT: ColorCount
            strReturn = VaridatorItem(myComboColor, myCheckColor, myLimitMaxColor)
            If strReturn <> "" Then
                myErrorPosition = ErrorPositionType.ColorLimit
                Return strReturn
            End If

            'TRACK RESULT: Bw Count
            strReturn = VaridatorItem(myComboBw, myCheckBw, myLimitMaxBw)
            If strReturn <> "" Then
                myErrorPosition = ErrorPositionType.BwLimit
                Return strReturn
            End If

            Return strReturn
        End Function


        ''' <summary>
        ''' Only Checked counts; Indeterminate and Unchecked both return False.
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
        ''' An unchecked item always passes. A checked item must be numeric, carry no minus sign,
        ''' have no more digits than the limit, and lie between 1 and the limit. For example, with a
        ''' limit of 99999, "100000" fails on length and "0" fails on range.
        ''' </summary>
        Private Function VaridatorItem(ByVal objCombo As ComboBox, ByVal objCheck As CheckBox, ByVal intLimitMax As Integer) As String
            If IsChecked(objCheck) Then
                If Not IsNumeric(objCombo.Text) Then Return "Message_NoNumeric"
                ' IsNumeric accepts a leading minus, so negative input is caught here with its own
                ' message instead of as a range error.
                If InStr(objCombo.Text, "-") <> 0 Then Return "Message_CannotInputMinus"
                ' The length test runs before CInt, so a long string of digits is rejected before
                ' conversion; "0" and any value above the limit fall to the range test below.
                If Len(objCombo.Text) > Len(intLimitMax.ToString) Then Return "Message_Limit_Over"
                '移行元のプログラムと比較して不良となる場合がありましたので修正。
                If CInt(objCombo.Text) > intLimitMax Or CInt(objCombo.Text) < 1 Then Return "Message_Limit_Over"
            End If
            Return ""
        End Function


        ''' <summary>
        ''' Applies the prepared add values to one track entry. Entries not registered are skipped,
        ''' and EditFlag 3 is cleared to 0 when at least one category was written.
        ''' </summary>
        Public Sub UpdateLimitSettingTrack(ByVal objTrackInfo As DataObjectV401.Device.UserAuth.CTrackInfo, ByVal objColorManage As DataObjectV401.Device.UserAuth.Parameter.CUserAndTrack)

            With objTrackInfo

                ' Unregistered entries are left unchanged and SetLimitSetting is never reached for
                ' them.
                If Not .IsEntry Then Return

                Dim blnFlgTotal As Boolean = False
                Dim blnFlgColor As Boolean = False
                Dim blnFlgBw As Boolean = False

                With .TrackSetting
                    ' Computed once, before any category is updated. Switching total on via ByRef
                    ' therefore does not stop color and black-and-white from also being switched
                    ' on for the same entry.
                    Dim blnSwitchClear As Boolean = mySettingOffToOn And Not (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)

                    If mySettingValueTotal > 0 Then
                        ' The total counter is read with the argument False, while color and
                        ' black-and-white use objColorManage. The counter only matters when
                        ' CalculationMethod is AddCounterValue.
                        blnFlgTotal = SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, mySettingValueTotal, .TotalPrint.LimitValue, objTrackInfo.TrackCounter.TotalCounter(False), myLimitMaxTotal, blnSwitchClear)
                    End If

                    If mySettingValueColor > 0 Then
                        blnFlgColor = SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, mySettingValueColor, .ColorPrint.LimitValue, objTrackInfo.TrackCounter.ColorCounter(objColorManage), myLimitMaxColor, blnSwitchClear)
                    End If

                    If mySettingValueBw > 0 Then
                        blnFlgBw = SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, mySettingValueBw, .BwPrint.LimitValue, objTrackInfo.TrackCounter.BwCounter(objColorManage), myLimitMaxBw, blnSwitchClear)
                    End If
                End With

                ' The three flags are combined only after all categories are processed, so each
                ' category gets its own SetLimitSetting call regardless of the others.
                If blnFlgTotal Or blnFlgColor Or blnFlgBw Then
                    If .EditFlag = 3 Then .EditFlag = 0
                End If

            End With

        End Sub

        ''' <summary>
        ''' Same steps as UpdateLimitSettingTrack, applied to a user entry's AuthUserSetting and
        ''' AuthCounter. The total counter here takes no argument.
        ''' </summary>
        Public Sub UpdateLimitSettingUser(ByVal objUserInfo As DataObjectV401.Device.UserAuth.CUserInfo, ByVal objColorManage As DataObjectV401.Device.UserAuth.Parameter.CUserAndTrack)

            With objUserInfo

                If Not .IsEntry Then Return

                Dim blnFlgTotal As Boolean = False
                Dim blnFlgColor As Boolean = False
                Dim blnFlgBw As Boolean = False

                With .AuthUserSetting
                    Dim blnSwitchClear As Boolean = mySettingOffToOn And Not (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)

                    If mySettingValueTotal > 0 Then
                        blnFlgTotal = SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, mySettingValueTotal, .TotalPrint.LimitValue, objUserInfo.AuthCounter.TotalCounter, myLimitMaxTotal, blnSwitchClear)
                    End If

                    If mySettingValueColor > 0 Then
                        blnFlgColor = SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, mySettingValueColor, .ColorPrint.LimitValue, objUserInfo.AuthCounter.ColorCounter(objColorManage), myLimitMaxColor, blnSwitchClear)
                    End If

                    If mySettingValueBw > 0 Then
                        blnFlgBw = SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, mySettingValueBw, .BwPrint.LimitValue, objUserInfo.AuthCounter.BwCounter(objColorManage), myLimitMaxBw, blnSwitchClear)
                    End If
                End With

                If blnFlgTotal Or blnFlgColor Or blnFlgBw Then
                    If .EditFlag = 3 Then .EditFlag = 0
                End If

            End With

        End Sub


        ''' <summary>
        ''' Computes the new limit and writes it back. Property arguments passed ByRef are copied
        ''' back by Visual Basic when the call returns, so blnLimitOn and strLimit update the
        ''' caller's IsLimitOn and Limit. Returns True only when a limit was written.
        ''' </summary>
        Private Function SetLimitSetting(ByRef blnLimitOn As Boolean, _
                                         ByRef strLimit As String, _
                                         ByVal intSettingValue As Integer, _
                                         ByVal intOriginalLimitValue As Integer, _
                                         ByVal intOriginalCounterValue As Integer, _
                                         ByVal intMaxLimitValue As Integer, _
                                         ByVal blnSettingOffToOn As Boolean) As Boolean

            '制限値にセットする値
            Dim intTempLimitValue As Integer = 0
            ' Assigning the function name sets the default result, so every path that writes
            ' nothing returns False.
            SetLimitSetting = False

            '計算方式で加算のベースを決定する
            Select Case myCalculationMethod
                ' Example: a counter of 120 plus an add value of 50 gives 170. Under
                ' AddOriginalLimitValue, an original limit of 99990 plus 50 gives 100040, which is
                ' then clamped below.
                Case CalculationMethodType.AddCounterValue
                    intTempLimitValue = intOriginalCounterValue + intSettingValue
                Case CalculationMethodType.AddOriginalLimitValue
                    intTempLimitValue = intOriginalLimitValue + intSettingValue
            End Select

            '上限値を超えている場合の処理を行う
            If intTempLimitValue > intMaxLimitValue Then
                ' Clamps to the upper limit from SetControls, so 100040 becomes 99999 when the
                ' maximum is 99999.
                intTempLimitValue = intMaxLimitValue
                '最小値を下回っている場合の処理を行う
            ElseIf intTempLimitValue < 1 Then
                ' Results below 1, such as when no case matched and the value stayed 0, are raised
                ' to the minimum of 1.
                intTempLimitValue = 1
            End If

            ' A limit that is already on is always rewritten. A limit that is off is switched on
            ' only when the caller allows off-to-on, and is otherwise left untouched.
            If blnLimitOn Then
                strLimit = intTempLimitValue.ToString
                SetLimitSetting = True
            ElseIf blnSettingOffToOn Then
                ' Turns the limit on and writes the value together, so an entry never ends up on
                ' with a stale limit text from this path.
                blnLimitOn = True
                strLimit = intTempLimitValue.ToString
                SetLimitSetting = True
            End If

            Return SetLimitSetting

        End Function

        ''' <summary>
        ''' Marks one track entry for a counter clear. Unregistered entries and entries with
        ''' EditFlag 1 are skipped, and EditFlag 3 is reset to 0 like in the limit update.
        ''' </summary>
        Public Sub UpdateCounterClearSettingTrack(ByVal objTrackInfo As DataObjectV401.Device.UserAuth.CTrackInfo)

            With objTrackInfo

                ' Checked before EditFlag, so an unregistered entry is never marked whatever its
                ' flag.
                If Not .IsEntry Then Exit Sub
                If .EditFlag = 1 Then Exit Sub
                ' Only a flag is set here; the counters themselves are not changed by this method.
                .IsExecuteCounterClear = True
                If .EditFlag = 3 Then .EditFlag = 0

            End With

        End Sub

        ''' <summary>
        ''' User-entry counterpart of UpdateCounterClearSettingTrack, with the same skip rules and
        ''' flag handling.
        ''' </summary>
        Public Sub UpdateCounterClearSettingUser(ByVal objUserInfo As DataObjectV401.Device.UserAuth.CUserInfo)

            With objUserInfo

                If Not .IsEntry Then Exit Sub
                If .EditFlag = 1 Then Exit Sub
                .IsExecuteCounterClear = True
                If .EditFlag = 3 Then .EditFlag = 0

            End With

        End Sub


        '--------------------------------------------------------------------------------------
        ' ApplyAdd で使用するTargetType(0：選択されている項目のみ)等
        ' ※MC7000
        '--------------------------------------------------------------------------------------
        Public Enum TargetType
            ''' <summary>
            ''' Stored through the Target property; no method in this class branches on it.
            ''' </summary>
            SelectedItem
            AllItem
        End Enum

        '--------------------------------------------------------------------------------------
        ' ApplyAdd で使用するCalculationMethodTypeの列挙体
        ' ※MC7000
        '--------------------------------------------------------------------------------------
        Public Enum CalculationMethodType
            ''' <summary>
            ''' Chooses the base that SetLimitSetting adds to: the entry's current counter, or its
            ''' existing limit value.
            ''' </summary>
            AddCounterValue
            AddOriginalLimitValue
        End Enum

        '--------------------------------------------------------------------------------------
        ' End Customerタブ内のError位置を判断するEnumeration Type 
        ' ※MC7000
        '--------------------------------------------------------------------------------------
        Public Enum ErrorPositionType
            ''' <summary>
            ''' TotalChecked is used for the "nothing checked" error; the Limit values are set when
            ''' the matching combo fails VaridatorItem.
            ''' </summary>
            NoError
            TotalChecked    'UC_30 CB4で追加
            ColorChecked    'UC_30 CB4で追加
            BwChecked       'UC_30 CB4で追加
            TotalLimit
            ColorLimit
            BwLimit
        End Enum
    End Class
End Namespace


Namespace GUI.Setting.Authentication.Parameter
    '-----------------------------------------------------------------------------------
    ' Box数制限項目に関する情報を保持します
    '-----------------------------------------------------------------------------------
    Public Class CBoxLimitSetting

        ''' <summary>
        ''' Merged state for the box-number limit; Compare fills it across entries and Move applies
        ''' it.
        ''' </summary>
        Private myBoxLimit As New CLimitBox
        ''' <summary>
        ''' Gate for Move: while False, Move returns without touching any entry.
        ''' </summary>
        Private myExecuteBoxLimitSetting As Boolean = False

        '-----------------------------------------------------------------------------------
        ' コントロールが等しいかを返します
        '-----------------------------------------------------------------------------------
        Public ReadOnly Property Equals() As Boolean
            Get
                ' True only while every compared entry agreed on both the on/off flag and the
                ' limit text.
                Return myBoxLimit.Equals
            End Get
        End Property

        '-----------------------------------------------------------------------------------
        ' Box数制限項目を取得または設定します
        '-----------------------------------------------------------------------------------
        Public Property BoxLimit() As CLimitBox
            Get
                Return myBoxLimit
            End Get
            Set(ByVal Value As CLimitBox)
                myBoxLimit = Value
            End Set
        End Property

        '-----------------------------------------------------------------------------------
        ' Box数制限項目を変更したかを判断する情報を取得または設定します
        '-----------------------------------------------------------------------------------
        Public Property ExecuteBoxLimitSetting() As Boolean
            Get
                Return myExecuteBoxLimitSetting
            End Get
            Set(ByVal Value As Boolean)
                myExecuteBoxLimitSetting = Value
            End Set
        End Property

        '-----------------------------------------------------------------------------------
        ' コントロールの状態を比較します
        '-----------------------------------------------------------------------------------
        Public Sub Compare(ByRef objEdit As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, _
                           ByVal objList As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting)

            ' Passing the properties ByRef lets CLimitBox overwrite the edit object's Limit with
            ' "0" when entries differ.
            myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)

        End Sub

        '-----------------------------------------------------------------------------------
        ' コントロールの状態を比較します
        '-----------------------------------------------------------------------------------
        Public Sub Compare(ByRef objEdit As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, _
                           ByVal objList As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting)

            ' Same comparison for a user setting.
            myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)

        End Sub

        '-----------------------------------------------------------------------------------
        ' コントロールの状態を移動します
        '-----------------------------------------------------------------------------------
        Public Sub Move(ByRef objEdit As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, _
                        ByVal objList As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting)

            ' Only entries whose box-limit edit was marked as executed are overwritten.
            If Not myExecuteBoxLimitSetting Then Exit Sub

            myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)

        End Sub

        '-----------------------------------------------------------------------------------
        ' コントロールの状態を移動します
        '-----------------------------------------------------------------------------------
        Public Sub Move(ByRef objEdit As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, _
                        ByVal objList As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting)

            If Not myExecuteBoxLimitSetting Then Exit Sub

            ' Same copy for a user setting, under the same gate.
            myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)

        End Sub

    End Class


    '-----------------------------------------------------------------------------------
    ' チェックボックスに関する情報を保持します
    '-----------------------------------------------------------------------------------
    Public Class CCheckBox

        ''' <summary>
        ''' Starts Unchecked, the only state in which Compare still looks for differences.
        ''' </summary>
        Private myCheckState As CheckState = CheckState.Unchecked
        ''' <summary>
        ''' Becomes False at the first difference and stays False; Compare never resets it.
        ''' </summary>
        Private myEquals As Boolean = True

        '-----------------------------------------------------------------------------------
        ' コントロールが等しいかを返します
        '-----------------------------------------------------------------------------------
        Public Property Equals() As Boolean
            Get
                Return myEquals
            End Get
            Set(ByVal Value As Boolean)
                myEquals = Value
            End Set
        End Property

        '----------------------------------------
        ' チェック状態を取得または設定する
        '----------------------------------------
        Public Property CheckState() As CheckState
            Get
                Return myCheckState
            End Get
            Set(ByVal Value As CheckState)
                myCheckState = Value
            End Set
        End Property

        '-----------------------------------------------------------------------------------
        ' コントロールの状態を比較します
        '-----------------------------------------------------------------------------------
        Public Sub Compare(ByRef blnEdit As Boolean, ByVal blnList As Boolean)

            ' Compare does nothing once the state is Checked or Indeterminate, whether it was set
            ' by an earlier difference or through the property.
            If myCheckState <> CheckState.Unchecked Then Exit Sub

            If blnList <> blnEdit Then
                ' Indeterminate records that the entries disagree. It also blocks later Compare
                ' calls and makes Move skip the copy.
                myCheckState = System.Windows.Forms.CheckState.Indeterminate
                myEquals = False
            End If

        End Sub

        '-----------------------------------------------------------------------------------
        ' コントロールの状態を移動します
        '-----------------------------------------------------------------------------------
        Public Sub Move(ByRef blnEdit As Boolean, ByRef blnList As Boolean)

            ' Unless the entries disagreed, the edit value is copied into the list entry. blnEdit
            ' is ByRef but is only read.
            If myCheckState = System.Windows.Forms.CheckState.Indeterminate Then Exit Sub
            blnList = blnEdit

        End Sub

    End Class


    '-----------------------------------------------------------------------------------
    ' コンボボックスに関する情報を保持します
    '-----------------------------------------------------------------------------------
    Public Class CComboBox

        ''' <summary>
        ''' Unlike CCheckBox, this state does not drive Compare; it only gates Move.
        ''' </summary>
        Private myCheckState As CheckState = CheckState.Unchecked
        Private myEquals As Boolean = True

        '-----------------------------------------------------------------------------------
        ' チェック状態を取得または設定します
        '-----------------------------------------------------------------------------------
        Public Property CheckState() As CheckState
            Get
                Return myCheckState
            End Get
            Set(ByVal Value As CheckState)
                myCheckState = Value
            End Set
        End Property

        '-----------------------------------------------------------------------------------
        ' コントロールが等しいかを返します
        '-----------------------------------------------------------------------------------
        Public Property Equals() As Boolean
            Get
                Return myEquals
            End Get
            Set(ByVal Value As Boolean)
                myEquals = Value
            End Set
        End Property

        '-----------------------------------------------------------------------------------
        ' コントロールの状態を比較します
        '-----------------------------------------------------------------------------------
        Public Sub Compare(ByRef strEdit As String, ByRef strList As String)

            ' After the first difference, later entries are not compared, so the cleared edit text
            ' stays "".
            If Not myEquals Then Exit Sub

            If strList <> strEdit Then
                ' Clearing the edit text shows that the entries hold different values. For
                ' example, "A" compared with "B" leaves strEdit "" and Equals False.
                strEdit = ""
                myEquals = False
            End If

        End Sub

        '-----------------------------------------------------------------------------------
        ' コントロールの状態を移動します
        '-----------------------------------------------------------------------------------
        Public Sub Move(ByRef strEdit As String, ByRef strList As String)

            ' Only an explicitly Checked state copies the edit text into the list entry; Unchecked
            ' and Indeterminate leave it as it was.
            If myCheckState <> CheckState.Checked Then Exit Sub
            strList = strEdit

        End Sub

    End Class


    '-----------------------------------------------------------------------------------
    ' 制限項目に関する情報を保持します
    '-----------------------------------------------------------------------------------
    Public Class CLimitBox

        ''' <summary>
        ''' The check box tracks the on/off flag. Of the text box, only its Equals state is read and
        ''' written here.
        ''' </summary>
        Private myCheckBox As New CCheckBox
        Private myTextBox As New CTextBox

        '-----------------------------------------------------------------------------------
        ' コントロールが等しいかを返します
        '-----------------------------------------------------------------------------------
        Public ReadOnly Property Equals() As Boolean
            Get
                ' Both parts must still be equal for the whole limit to count as equal.
                Return myCheckBox.Equals And myTextBox.Equals
            End Get
        End Property

        '-----------------------------------------------------------------------------------
        ' チェック状態を取得または設定します
        '-----------------------------------------------------------------------------------
        Public Property CheckState() As System.Windows.Forms.CheckState
            Get
                Return myCheckBox.CheckState
            End Get
            Set(ByVal Value As System.Windows.Forms.CheckState)
                myCheckBox.CheckState = Value
            End Set
        End Property

        '-----------------------------------------------------------------------------------
        ' コントロールの状態を比較します
        '-----------------------------------------------------------------------------------
        Public Sub Compare(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)

            ' Once the flag state is Checked or Indeterminate, no further entries are compared.
            If Not myCheckBox.CheckState = System.Windows.Forms.CheckState.Unchecked Then Exit Sub

            If blnList <> blnEdit Then
                ' A flag difference makes the whole limit indeterminate and resets the edit limit
                ' to "0"; the text is not compared for this entry.
                myCheckBox.CheckState = CheckState.Indeterminate
                strEdit = "0"
                myCheckBox.Equals = False
            Else
                ' With matching flags, the text is compared only until the first text difference
                ' is found.
                If Not myTextBox.Equals Then Exit Sub
                ' Example: edit (On, "100") against entries (On, "100") and (On, "200") leaves the
                ' flag state Unchecked, sets strEdit to "0", and marks the text box unequal.
                If strList <> strEdit Then
                    strEdit = "0"
                    myTextBox.Equals = False
                End If
            End If

        End Sub

        '-----------------------------------------------------------------------------------
        ' コントロールの状態を移動します
        '-----------------------------------------------------------------------------------
        Public Sub Move(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)

            ' Unless the flags disagreed, both the on/off flag and the limit text are copied from
            ' the edit into the list entry, even when only the texts differed.
            If myCheckBox.CheckState = System.Windows.Forms.CheckState.Indeterminate Then Exit Sub
            blnList = blnEdit
            strList = strEdit

        End Sub

    End Class


End Namespace
