' Validates and applies counter-limit edits for the total, colour and black-and-white print
' categories. SetControls runs first: it stores the three combo and check pairs, works out each
' category's maximum from the setting definition, and writes the "(1-max)" range labels and combo
' lengths. Varidator then checks each checked category against those maxima and records in
' ErrorPosition where the first failure happened. The caller fills the SettingValue properties,
' CalculationMethod and SettingOffToOn. UpdateLimitSettingTrack or UpdateLimitSettingUser then
' applies them to each item through SetLimitSetting, while the counter-clear methods only flag an
' item for clearing.
Imports System.Windows.Forms


Namespace GUI.Setting.Authentication
    ''' <summary>カウンター集計値上限値設定表示用クラス</summary>
    ''' <remarks></remarks>
    Public Class CResultCounterLimitSetting

        ''' <summary>エラー発生場所判定用enum定義</summary>
        ''' <remarks></remarks>
        Public Enum ErrorPositionType
            ''' <summary>
            ''' NoError is the starting value. Varidator assigns TotalChecked when no category is
            ''' checked, and otherwise the Limit member of the first category that fails, checked in
            ''' the order total, colour, black-and-white.
            ''' </summary>
            NoError
            TotalChecked
            ColorChecked
            BwChecked
            TotalLimit
            ColorLimit
            BwLimit
        End Enum

        ''' <summary>
        ''' Held for the caller through Target and defaults to AllItem; the calculations in this
        ''' class do not depend on it.
        ''' </summary>
        Public Enum TargetType
            SelectedItem
            AllItem
        End Enum

        ''' <summary>
        ''' Chooses the base that SetLimitSetting adds the entered value to: either the item's
        ''' current counter or its existing limit.
        ''' </summary>
        Public Enum CalculationMethodType
            AddCounterValue     '現在のカウンター値に加算
            AddOriginalLimitValue   '元の上限値に加算
        End Enum

        '上限値定義 総枚数
        Dim myLimitMaxTotal As Integer
        '上限値定義　カラー
        Dim myLimitMaxColor As Integer
        '上限値定義　白黒
        Dim myLimitMaxBw As Integer
        '総枚数コンボ
        Dim myComboTotal As ComboBox
        'カラーコンボ
        Dim myComboColor As ComboBox
        '白黒コンボ
        Dim myComboBw As ComboBox
        '総枚数チェック
        Dim myCheckTotal As CheckBox
        'カラーチェック
        Dim myCheckColor As CheckBox
        '白黒チェック
        Dim myCheckBw As CheckBox
        'エラー発生場所
        Dim myErrorPosition As ErrorPositionType = ErrorPositionType.NoError
        '計算対象
        Dim myTarget As TargetType = TargetType.AllItem
        '計算方法
        Dim myCalculationMethod As CalculationMethodType = CalculationMethodType.AddCounterValue
        '計算対象
        Dim mySettingValueTotal As Integer = -1
        ''' <summary>
        ''' Like the total value, this is -1 by default. The Update methods apply a category only
        ''' when its value is above zero, so a value left at -1 or 0 leaves that category's limit
        ''' untouched.
        ''' </summary>
        Dim mySettingValueColor As Integer = -1
        Dim mySettingValueBw As Integer = -1
        'オフをオンにしたか
        Dim mySettingOffToOn As Boolean = False
        '処理対象のカウント数
        Dim myDataCount As Integer
        '選択ユーザーの設定数
        Dim mySelectedItemCount As Integer
        Dim myTotalSettingItemCount As Integer
        Dim myColorSettingItemCount As Integer
        Dim myBwSettingItemCount As Integer
        ''' <summary>
        ''' Chooses which total counter TotalCounter returns when the total limit is recalculated;
        ''' the colour and black-and-white counters use the colour-management argument instead.
        ''' </summary>
        Dim myIsMonochrom As Boolean = False
        Public WriteOnly Property IsMonochrom As Boolean
            Set(value As Boolean)
                myIsMonochrom = value
            End Set
        End Property


        ''' <summary>
        ''' エラー発生場所を取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns>エラー発生場所</returns>
        ''' <remarks></remarks>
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


        ''' <summary>
        ''' コントロールを登録する
        ''' </summary>
        ''' <param name="objComboTotal">対象の総枚数コンボ</param>
        ''' <param name="objCheckTotal">対象の総枚数チェック</param>
        ''' <param name="objLabelTotal">対象の総枚数レンジラベル</param>
        ''' <param name="objComboColor">対象のカラーコンボ</param>
        ''' <param name="objCheckColor">対象のカラーチェック</param>
        ''' <param name="objLabelColor">対象のカラーレンジラベル</param>
        ''' <param name="objComboBw">対象の白黒コンボ</param>
        ''' <param name="objCheckBw">対象の白黒チェック</param>
        ''' <param name="objLabelbw">対象の白黒レンジラベル</param>
        ''' <param name="objTrackSetting">上限値ログイン設定</param>
        ''' <remarks>
        ''' 　上限値のレンジチェック用に情報を取得する
        ''' </remarks>
        Public Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, _
                               ByVal objComboColor As ComboBox, ByVal objCheckColor As CheckBox, ByVal objLabelColor As Label, _
                               ByVal objComboBw As ComboBox, ByVal objCheckBw As CheckBox, ByVal objLabelbw As Label, _
                               ByVal objTrackSetting As Define.Objects.Auth.CTrackSetting)
            ' References to the controls are kept so that Varidator can read their text and check
            ' state later; the range labels and MaxLength values are only set here.
            myComboTotal = objComboTotal
            myComboColor = objComboColor
            myComboBw = objComboBw
            myCheckTotal = objCheckTotal
            myCheckColor = objCheckColor
            myCheckBw = objCheckBw

            ' Each category's maximum both bounds input validation and clamps recalculated limits,
            ' so it has to be set before either step runs.
            myLimitMaxTotal = GetMax(objTrackSetting.TotalPrint.Limit)
            myLimitMaxColor = GetMax(objTrackSetting.ColorPrint.Limit)
            myLimitMaxBw = GetMax(objTrackSetting.BwPrint.Limit)

            ' The label shows the allowed range, for example "(1-9999)" when the maximum is 9999.
            ' The lower bound 1 matches the check in VaridatorItem and the clamp in
            ' SetLimitSetting.
            objLabelTotal.Text = "(1-" & myLimitMaxTotal.ToString & ")"
            objLabelColor.Text = "(1-" & myLimitMaxColor.ToString & ")"
            objLabelbw.Text = "(1-" & myLimitMaxBw.ToString & ")"

            'コンボのMAXLength設定
            objComboTotal.MaxLength = objTrackSetting.TotalPrint.Limit.MaxLength
            objComboColor.MaxLength = objTrackSetting.ColorPrint.Limit.MaxLength
            objComboBw.MaxLength = objTrackSetting.BwPrint.Limit.MaxLength
        End Sub

        ''' <summary>
        ''' コントロールを登録する
        ''' </summary>
        ''' <param name="objComboTotal">対象の総枚数コンボ</param>
        ''' <param name="objCheckTotal">対象の総枚数チェック</param>
        ''' <param name="objLabelTotal">対象の総枚数レンジラベル</param>
        ''' <param name="objComboColor">対象のカラーコンボ</param>
        ''' <param name="objCheckColor">対象のカラーチェック</param>
        ''' <param name="objLabelColor">対象のカラーレンジラベル</param>
        ''' <param name="objComboBw">対象の白黒콤보</param>
        ''' <param name="objCheckBw">対象の白黒チェック</param>
        ''' <param name="objLabelbw">対象の白黒レンジラベル</param>
        ''' <param name="objAuthUserSetting">上限値ユーザー設定</param>
        ''' <remarks>
        ''' 　上限値のレンジチェック用に情報を取得する
        ''' </remarks>
        Public Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, _
                               ByVal objComboColor As ComboBox, ByVal objCheckColor As CheckBox, ByVal objLabelColor As Label, _
                               ByVal objComboBw As ComboBox, ByVal objCheckBw As CheckBox, ByVal objLabelbw As Label, _
                               ByVal objAuthUserSetting As Define.Objects.Auth.CAuthUserSetting)
            ' Same steps as the track overload, but the definitions come from the user setting.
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

            'コンボのMAXLength設定
            objComboTotal.MaxLength = objAuthUserSetting.TotalPrint.Limit.MaxLength
            objComboColor.MaxLength = objAuthUserSetting.ColorPrint.Limit.MaxLength
            objComboBw.MaxLength = objAuthUserSetting.BwPrint.Limit.MaxLength


        End Sub
        ''' <summary>
        ''' Falls back from Max to MaxLength. If Max is not numeric and MaxLength is 4, PadLeft
        ''' builds "9999", which Visual Basic converts implicitly to the Integer 9999. If neither is
        ''' numeric the maximum is 0, so any checked input fails the range check.
        ''' </summary>
        Private Function GetMax(ByVal objDefineItem As Define.Objects.Defines.Parameter.CDefineItem) As Integer
            If IsNumeric(objDefineItem.Max) Then
                Return objDefineItem.Max
            ElseIf IsNumeric(objDefineItem.MaxLength) Then
                Return ("").PadLeft(objDefineItem.MaxLength, "9")
            End If
            Return 0
        End Function
        ''' <summary>
        ''' 入力された値が使用可能かどうかをチェックする
        ''' </summary>
        ''' <returns>string メッセージ。正常時は空</returns>
        ''' <remarks>
        ''' 　チェックボックスがチェックされている場合：
        ''' 　　下限値から上限値の範囲での数値入力が可能
        ''' 　チェックボックスが未チェックの場合：
        ''' 　　下限値から上限値の範囲での数値入力が可能、かつ”－”で入力可能
        ''' </remarks>
        Public Function Varidator() As String
            ' Checks run in a fixed order and stop at the first failure, so ErrorPosition names a
            ' single category. An empty result means every checked category passed; otherwise one
            ' of the Message_ strings is returned.
            Dim strResult As String = ""

            'すべてチェックされていない場合、エラー
            If (IsChecked(myCheckTotal) = False) AndAlso (IsChecked(myCheckColor) = False) AndAlso _
               (IsChecked(myCheckBw) = False) Then
                ' At least one category must be checked, and this case is reported against the
                ' total position.
                myErrorPosition = ErrorPositionType.TotalChecked
                Return "Message_NoChecked"
            End If

            '総枚数チェック
            strResult = VaridatorItem(myComboTotal, myCheckTotal, myLimitMaxTotal)
            '総枚数がNGのとき、結果を返す
            If strResult <> "" Then
                ' Total failed, so colour and black-and-white are not validated on this call.
                myErrorPosition = ErrorPositionType.TotalLimit
                Return strResult
            End If


            'Color総枚数チェック
            strResult = VaridatorItem(myComboColor, myCheckColor, myLimitMaxColor)
            'Colorがエラーの場合、結果を返す
            If strResult <> "" Then
                myErrorPosition = ErrorPositionType.ColorLimit
                Return strResult
            End If


            'BW総枚数チェック
            strResult = VaridatorItem(myComboBw, myCheckBw, myLimitMaxBw)
            'Bwがエラーの場合、結果を返す
            If strResult <> "" Then
                myErrorPosition = ErrorPositionType.BwLimit
                Return strResult
            End If

            ' Reached only when all three items returned empty, so the result here is the empty
            ' string.
            Return strResult

        End Function

        ''' <summary>
        ''' Indeterminate counts as not checked, so a mixed-state box neither requires valid input
        ''' nor counts toward the at-least-one rule.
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
        ''' Unchecked categories pass whatever the combo text is. For a checked one the tests run in
        ''' order: numeric, no minus sign, no more digits than the maximum, then within 1 to the
        ''' maximum. With a maximum of 9999, "abc" gives NoNumeric, "-5" gives CannotInputMinus,
        ''' "12345" gives Limit_Over on length before CInt runs, and "0" fails the lower bound.
        ''' </summary>
        Private Function VaridatorItem(ByVal objCombo As ComboBox, ByVal objCheck As CheckBox, ByVal intLimitMax As Integer) As String
            If IsChecked(objCheck) Then
                '数字以外が入力されている場合、エラー
                If Not IsNumeric(objCombo.Text) Then
                    '数値以外表示メッセージを返す
                    Return "Message_NoNumeric"
                End If

                'チェックされ”－”が入力される場合、エラー
                If InStr(objCombo.Text, "-") Then
                    'マイナスを入力できません。
                    Return "Message_CannotInputMinus"
                End If
                '入力されている文字数が上限以内かチェック
                If Len(objCombo.Text) > Len(intLimitMax.ToString) Then
                    '1文字解釈でエラー表現されてしまうため新設。
                    Return "Message_Limit_Over"
                End If
                '上限値を超えている場合、エラー
                If CInt(objCombo.Text) > intLimitMax Or CInt(objCombo.Text) < 1 Then
                    Return "Message_Limit_Over"
                End If
            End If
            ' Reached for unchecked categories and for checked ones that passed every test.
            Return ""
        End Function


        ''' <summary>
        ''' 上限値の設定内容からビジネスオブジェクトの「上限値設定」を更新する
        ''' </summary>
        ''' <param name="objTrackInfo">ビジネスオブジェクト</param>
        ''' <param name="objColorManage">色の管理</param>
        ''' <remarks>
        ''' </remarks>
        Public Sub UpdateLimitSettingTrack(ByVal objTrackInfo As DataObjectV613.Device.UserAuth.CTrackInfo, ByVal objColorManage As DataObjectV613.Device.UserAuth.Parameter.CUserAndTrack)

            ' Items not marked IsEntry are skipped entirely.
            With objTrackInfo
                '変更対象でない場合や、変更が無い場合は処理を行わない
                If .IsEntry Then
                    ' Each flag records whether SetLimitSetting actually wrote that category, so
                    ' the EditFlag step below runs only when a limit was written.
                    Dim blnUpdateTotal As Boolean = False
                    Dim blnUpdateColor As Boolean = False
                    Dim blnUpdateBw As Boolean = False

                    With .TrackSetting
                        ' This is computed once, from the limits as they stand before any update.
                        ' If it were re-evaluated after the total limit was switched on, colour
                        ' and black-and-white would no longer qualify. Switching on happens only
                        ' when the caller asked for it and all three limits are currently off.
                        Dim blnSettingOffToOn As Boolean = False
                        If mySettingOffToOn = True AndAlso _
                            .TotalPrint.IsLimitOn = False AndAlso _
                            .ColorPrint.IsLimitOn = False AndAlso _
                            .BwPrint.IsLimitOn = False Then
                            'オフをオンにする
                            blnSettingOffToOn = True
                        End If
                        With objTrackInfo.TrackSetting
                            '計算用に元のカウンター値を渡す
                            If mySettingValueTotal > 0 Then
                                ' The current limit and counter are passed by value as the
                                ' calculation base. IsLimitOn and Limit are passed ByRef, so the
                                ' new flag and limit are written back to the track setting. The
                                ' total counter read depends on IsMonochrom.
                                blnUpdateTotal = SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, mySettingValueTotal, .TotalPrint.LimitValue, objTrackInfo.TrackCounter.TotalCounter(myIsMonochrom), myLimitMaxTotal, blnSettingOffToOn)
                            End If

                            ' Colour and black-and-white counters are read through the
                            ' colour-management argument.
                            If mySettingValueColor > 0 Then
                                blnUpdateColor = SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, mySettingValueColor, .ColorPrint.LimitValue, objTrackInfo.TrackCounter.ColorCounter(objColorManage), myLimitMaxColor, blnSettingOffToOn)
                            End If

                            If mySettingValueBw > 0 Then
                                blnUpdateBw = SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, mySettingValueBw, .BwPrint.LimitValue, objTrackInfo.TrackCounter.BwCounter(objColorManage), myLimitMaxBw, blnSettingOffToOn)
                            End If

                        End With
                    End With
                    '何れかが更新されていたらEditFlagを0にしておく
                    If (blnUpdateTotal OrElse blnUpdateColor OrElse blnUpdateBw) AndAlso .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' Only a Modified item moves to Registered; items in any other edit state
                        ' keep their flag even when a limit was written.
                        .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                    End If
                End If
            End With
        End Sub


        ''' <summary>
        ''' 上限値の設定内容からビジネスオブジェクトの「上限値設定」を更新する
        ''' </summary>
        ''' <param name="objUserInfo">ビジネスオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub UpdateLimitSettingUser(ByVal objUserInfo As DataObjectV613.Device.UserAuth.CUserInfo, ByVal objColorManage As DataObjectV613.Device.UserAuth.Parameter.CUserAndTrack)

            ' Same flow as UpdateLimitSettingTrack, applied to a user's AuthUserSetting and
            ' AuthCounter.
            With objUserInfo
                '変更対象でない場合や、変更が無い場合は処理を行わない
                If .IsEntry Then
                    Dim blnUpdateTotal As Boolean = False
                    Dim blnUpdateColor As Boolean = False
                    Dim blnUpdateBw As Boolean = False
                    With .AuthUserSetting
                        Dim blnSettingOffToOn As Boolean = False
                        ' Again decided before any category is updated, so that all three
                        ' categories are switched on together.
                        If mySettingOffToOn = True AndAlso _
                            .TotalPrint.IsLimitOn = False AndAlso _
                            .ColorPrint.IsLimitOn = False AndAlso _
                            .BwPrint.IsLimitOn = False Then
                            'オフをオンにする
                            blnSettingOffToOn = True
                        End If

                        With objUserInfo.AuthUserSetting
                            '計算用に元のカウンター値を渡す
                            If mySettingValueTotal > 0 Then
                                blnUpdateTotal = SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, mySettingValueTotal, .TotalPrint.LimitValue, objUserInfo.AuthCounter.TotalCounter(myIsMonochrom), myLimitMaxTotal, blnSettingOffToOn)
                            End If

                            If mySettingValueColor > 0 Then
                                blnUpdateColor = SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, mySettingValueColor, .ColorPrint.LimitValue, objUserInfo.AuthCounter.ColorCounter(objColorManage), myLimitMaxColor, blnSettingOffToOn)
                            End If
                            If mySettingValueBw > 0 Then
                                blnUpdateBw = SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, mySettingValueBw, .BwPrint.LimitValue, objUserInfo.AuthCounter.BwCounter(objColorManage), myLimitMaxBw, blnSettingOffToOn)
                            End If
                        End With
                    End With
                    '何れかが更新されていたらEditFlagを0にしておく
                    If (blnUpdateTotal OrElse blnUpdateColor OrElse blnUpdateBw) AndAlso .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                    End If
                End If
            End With
        End Sub

        ''' <summary>
        ''' Computes the new limit for one category and writes it only when the limit is already on
        ''' or the off-to-on switch applies. Returns True when it wrote.
        ''' </summary>
        Private Function SetLimitSetting(ByRef blnLimitOn As Boolean, ByRef strLimit As String, _
                                         ByVal intSettingValue As Integer, _
                                         ByVal intOriginalLimitValue As Integer, ByVal intOriginalCounterValue As Integer, _
                                         ByVal intMaxLimitValue As Integer, _
                                         ByVal blnSettingOffToOn As Boolean) As Boolean

            Dim intUpdateValue As Integer = 0

            Dim blnUpdate As Boolean = False

            ' Example with AddCounterValue: a counter of 120 and an entered value of 50 give 170.
            ' With AddOriginalLimitValue and an existing limit of 300, the same entry gives 350.
            Select Case myCalculationMethod
                Case CalculationMethodType.AddCounterValue
                    intUpdateValue = intOriginalCounterValue + intSettingValue
                Case CalculationMethodType.AddOriginalLimitValue
                    intUpdateValue = intOriginalLimitValue + intSettingValue
            End Select
            '設定できる最大値・最小値を超えている場合補正する
            If intUpdateValue > intMaxLimitValue Then
                ' Clamped to the same 1-to-maximum range that Varidator enforces on input. With a
                ' maximum of 9999, a sum of 10020 becomes 9999, and any sum below 1 becomes 1.
                intUpdateValue = intMaxLimitValue
            ElseIf intUpdateValue < 1 Then
                intUpdateValue = 1
            End If

            'すでにオンになっている場合、設定する
            If blnLimitOn Then
                ' The limit is stored as text.
                strLimit = intUpdateValue.ToString
                blnUpdate = True
            ElseIf blnSettingOffToOn Then
                '全部オフであれば、オフをオンにする
                blnLimitOn = True
                ' The flag was just set through the ByRef argument, so the caller's limit is
                ' switched on together with its new value.
                strLimit = intUpdateValue.ToString
                blnUpdate = True
            End If

            ' False means the limit stayed off and nothing was written, even though a value was
            ' computed.
            Return blnUpdate

        End Function


        ''' <summary>
        ''' 上限値設定の内容にカウンター値クリアの設定を反映する
        ''' </summary>
        ''' <param name="objTrackInfo">ビジネスオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub UpdateCounterClearSettingTrack(ByVal objTrackInfo As DataObjectV613.Device.UserAuth.CTrackInfo)
            ' Items that are Deleted or not marked IsEntry are not flagged for counter clearing.
            With objTrackInfo
                '変更対象でない場合や、変更が無い場合は処理を行わない
                If .IsEntry AndAlso .EditFlag <> DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    'boxカウンター値クリア設定時にcounterclearフラグをtrueにする
                    .IsExecuteCounterClear = True
                    '何も変更が無ければEditFlagを0にしておく
                    If .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' As in the limit update, a Modified item is moved to Registered once the
                        ' clear flag is set.
                        .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                    End If
                End If
            End With
        End Sub


        ''' <summary>
        ''' 上限値設定の内容にカウンター値クリアの設定を反映する
        ''' </summary>
        ''' <param name="objUserInfo">ビジネスオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub UpdateCounterClearSettingUser(ByVal objUserInfo As DataObjectV613.Device.UserAuth.CUserInfo)
            ' Same rule as the track version, applied to a user item.
            With objUserInfo
                '変更対象でない場合や、変更が無い場合は処理を行わない
                If .IsEntry AndAlso .EditFlag <> DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    'boxカウンター値クリア設定時にcounterclearフラグをtrueにする
                    .IsExecuteCounterClear = True
                    If .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                    End If
                End If
            End With
        End Sub

    End Class
End Namespace
