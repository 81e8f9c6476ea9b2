' Validates and applies bulk counter-limit edits for three categories (total, color, and
' black-and-white) across the track or user entries of an authentication list. A caller first
' passes the three combo/checkbox pairs and the entry's limit definitions to SetControls, which
' fixes each upper bound and labels the inputs. Varidator then checks the checked combos against
' those bounds and records where a failure occurred. Next the caller sets SettingValue*,
' SettingOffToOn and CalculationMethod, then calls UpdateLimitSettingTrack or
' UpdateLimitSettingUser per entry; both share SetLimitSetting to compute, clamp and store each
' new limit. The counter-clear methods only flag entries and adjust their edit state.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth

Namespace GUI.Setting.Authentication

    ''' <summary>
    ''' [クラス]管理項目設定のカウンター上限値設定を行うヘルパークラス
    ''' </summary>
    ''' <remarks>カウンター上限値設定専用のクラス</remarks>
    Public Class CResultCounterLimitSetting

        ''' <summary>
        ''' [列挙体]設定対象を表す
        ''' </summary>
        Public Enum TargetType
            ''' <summary>リストの選択項目を表す</summary>
            SelectedItem = 0
            ''' <summary>リストの全項目を表す</summary>
            AllItem = 1
        End Enum

        ''' <summary>
        ''' [列挙体]固有のエラーの発生個所を表す
        ''' </summary>
        Public Enum ErrorPositionType
            ''' <summary>Noエラー</summary>
            NoError = 0
            ''' <summary>合計を表す</summary>
            TotalChecked = 1
            ''' <summary>カラーを表す</summary>
            ColorChecked = 2
            ''' <summary>白黒を表す</summary>
            BwChecked = 3
            ''' <summary>合計を表す</summary>
            TotalLimit = 4
            ''' <summary>カラーを表す</summary>
            ColorLimit = 5
            ''' <summary>白黒を表す</summary>
            BwLimit = 6
        End Enum

        ''' <summary>
        ''' [列挙体]設定の計算方法を表す
        ''' </summary>
        Public Enum CalculationMethodType
            ''' <summary>カウンター値に足す</summary>
            AddCounterValue = 0
            ''' <summary>設定値に足す</summary>
            AddOriginalLimitValue = 1
        End Enum

        ''' <summary>
        ''' Upper input bound per category, filled by SetControls through GetMax. Varidator uses it
        ''' as the end of the accepted range and SetLimitSetting as the clamp ceiling, so both
        ''' depend on SetControls having run first.
        ''' </summary>
        Private myLimitMaxTotal As Integer
        Private myLimitMaxColor As Integer
        Private myLimitMaxBw As Integer

        ''' <summary>
        ''' Held by reference from SetControls, so Varidator reads whatever text and check state the
        ''' form shows at the moment it is called.
        ''' </summary>
        Private myComboTotal As ComboBox
        Private myComboColor As ComboBox
        Private myComboBw As ComboBox
        Private myCheckTotal As CheckBox
        Private myCheckColor As CheckBox
        Private myCheckBw As CheckBox

        ''' <summary>
        ''' Written by Varidator only on the paths that return a message; a run that returns "" does
        ''' not assign it.
        ''' </summary>
        Private myErrorPosition As ErrorPositionType = ErrorPositionType.NoError
        Private myTarget As TargetType = TargetType.AllItem
        Private myCalculationMethod As CalculationMethodType = CalculationMethodType.AddCounterValue

        ''' <summary>
        ''' -1 means not set: the update methods only touch a category whose value is above zero, so
        ''' 0 or any negative value leaves that limit unchanged.
        ''' </summary>
        Private mySettingValueTotal As Integer = -1
        Private mySettingValueColor As Integer = -1
        Private mySettingValueBw As Integer = -1
        ''' <summary>
        ''' When True, an entry whose three limits are all off gets each category with a positive
        ''' setting value switched on; it has no effect on an entry with any limit already on.
        ''' </summary>
        Private mySettingOffToOn As Boolean = False

        Private myDataCount As Integer
        Private mySelectedItemCount As Integer
        Private myTotalSettingItemCount As Integer
        Private myColorSettingItemCount As Integer
        Private myBwSettingItemCount As Integer

        ''' <summary>
        ''' エラーの発生箇所を取得する
        ''' </summary>
        ''' <returns>エラーの発生箇所を表す値</returns>
        Public ReadOnly Property ErrorPosition As ErrorPositionType
            Get
                Return myErrorPosition
            End Get
        End Property

        ''' <summary>
        ''' 設定対象を設定、取得する
        ''' </summary>
        ''' <value>対象を表す値</value>
        ''' <returns>対象を表す値</returns>
        Public Property Target As TargetType
            Get
                Return myTarget
            End Get
            Set(ByVal value As TargetType)
                myTarget = value
            End Set
        End Property

        ''' <summary>
        ''' 設定の計算方法を設定、取得する
        ''' </summary>
        ''' <value>計算方法を表す値</value>
        ''' <returns>計算方法を表す値</returns>
        Public Property CalculationMethod As CalculationMethodType
            Get
                Return myCalculationMethod
            End Get
            Set(ByVal value As CalculationMethodType)
                myCalculationMethod = value
            End Set
        End Property

        ''' <summary>
        ''' 設定される合計値を設定、取得する
        ''' </summary>
        ''' <value>設定される合計値</value>
        ''' <returns>設定される合計値</returns>
        Public Property SettingValueTotal As Integer
            Get
                Return mySettingValueTotal
            End Get
            Set(ByVal value As Integer)
                mySettingValueTotal = value
            End Set
        End Property

        ''' <summary>
        ''' 設定されるカラー値を設定、取得する
        ''' </summary>
        ''' <value>設定されるカラー値</value>
        ''' <returns>設定されるカラー値</returns>
        Public Property SettingValueColor As Integer
            Get
                Return mySettingValueColor
            End Get
            Set(ByVal value As Integer)
                mySettingValueColor = value
            End Set
        End Property

        ''' <summary>
        ''' 設定される白黒値を設定、取得する
        ''' </summary>
        ''' <value>設定される白黒値</value>
        ''' <returns>設定される白黒値</returns>
        Public Property SettingValueBw As Integer
            Get
                Return mySettingValueBw
            End Get
            Set(ByVal value As Integer)
                mySettingValueBw = value
            End Set
        End Property

        ''' <summary>
        ''' 設定される値をオフからオンにするかどうかを設定、取得する
        ''' </summary>
        ''' <value>設定される値をオフからオンにするかどうか</value>
        ''' <returns>設定される値をオフからオンにするかどうか</returns>
        Public Property SettingOffToOn As Boolean
            Get
                Return mySettingOffToOn
            End Get
            Set(ByVal value As Boolean)
                mySettingOffToOn = value
            End Set
        End Property

        ''' <summary>
        ''' データの数を設定、取得する
        ''' </summary>
        ''' <value>データの数</value>
        ''' <returns>データの数</returns>
        Public Property DataCount As Integer
            Get
                Return myDataCount
            End Get
            Set(ByVal value As Integer)
                myDataCount = value
            End Set
        End Property

        ''' <summary>
        ''' リストの選択項目数を設定、取得する
        ''' </summary>
        ''' <value>リストの選択項目数</value>
        ''' <returns>リストの選択項目数</returns>
        Public Property SelectedItemCount As Integer
            Get
                Return mySelectedItemCount
            End Get
            Set(ByVal value As Integer)
                mySelectedItemCount = value
            End Set
        End Property

        ''' <summary>
        ''' オン設定されてる合計項目の数を設定、取得する
        ''' </summary>
        ''' <value>オン設定されてる合計項目の数</value>
        ''' <returns>オン設定されてる合計項目の数</returns>
        Public Property TotalSettingItemCount As Integer
            Get
                Return myTotalSettingItemCount
            End Get
            Set(ByVal value As Integer)
                myTotalSettingItemCount = value
            End Set
        End Property

        ''' <summary>
        ''' オン設定されてるカラー項目の数を設定、取得する
        ''' </summary>
        ''' <value>オン設定されてるカラー項目の数</value>
        ''' <returns>オン設定されてるカラー項目の数</returns>
        Public Property ColorSettingItemCount As Integer
            Get
                Return myColorSettingItemCount
            End Get
            Set(ByVal value As Integer)
                myColorSettingItemCount = value
            End Set
        End Property

        ''' <summary>
        ''' オン設定されてる白黒項目の数を設定、取得する
        ''' </summary>
        ''' <value>オン設定されてる白黒項目の数</value>
        ''' <returns>オン設定されてる白黒目の数</returns>
        Public Property BwSettingItemCount As Integer
            Get
                Return myBwSettingItemCount
            End Get
            Set(ByVal value As Integer)
                myBwSettingItemCount = value
            End Set
        End Property

        ''' <summary>
        ''' トラック情報用のコントロールをセットする
        ''' </summary>
        ''' <param name="objComboTotal">合計用コンボボックス</param>
        ''' <param name="objCheckTotal">合計用チェックボックス</param>
        ''' <param name="objLabelTotal">合計用ラベル</param>
        ''' <param name="objComboColor">カラー用コンボボックス</param>
        ''' <param name="objCheckColor">カラー用チェックボックス</param>
        ''' <param name="objLabelColor">カラー用ラベル</param>
        ''' <param name="objComboBw">白黒用コンボボックス</param>
        ''' <param name="objCheckBw">白黒用チェックボックス</param>
        ''' <param name="objLabelbw">白黒用ラベル</param>
        ''' <param name="objTrackSetting">トラック設定情報のコレクション</param>
        ''' <remarks>無し</remarks>
        Public Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, ByVal objComboColor As ComboBox, ByVal objCheckColor As CheckBox, ByVal objLabelColor As Label, ByVal objComboBw As ComboBox, ByVal objCheckBw As CheckBox, ByVal objLabelbw As Label, ByVal objTrackSetting As DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Auth.CTrackSetting)
            ' Both SetControls overloads keep the same six controls and differ only in whether the
            ' limit definitions come from a track setting or a user setting.
            myComboTotal = objComboTotal
            myComboColor = objComboColor
            myComboBw = objComboBw
            myCheckTotal = objCheckTotal
            myCheckColor = objCheckColor
            myCheckBw = objCheckBw

            ' GetMax prefers the definition's Max and falls back to a run of nines as long as
            ' MaxLength, so with no Max and MaxLength 4 the label reads "(1-9999)".
            myLimitMaxTotal = GetMax(objTrackSetting.TotalPrint.Limit)
            myLimitMaxColor = GetMax(objTrackSetting.ColorPrint.Limit)
            myLimitMaxBw = GetMax(objTrackSetting.BwPrint.Limit)
            objLabelTotal.Text = "(1-" + myLimitMaxTotal.ToString + ")"

            objLabelColor.Text = "(1-" + myLimitMaxColor.ToString + ")"
            objLabelbw.Text = "(1-" + myLimitMaxBw.ToString + ")"

            ' The combo's MaxLength comes straight from the definition, which limits typing to the
            ' same digit count that GetMax used for the fallback bound.
            objComboTotal.MaxLength = objTrackSetting.TotalPrint.Limit.MaxLength
            objComboColor.MaxLength = objTrackSetting.ColorPrint.Limit.MaxLength
            objComboBw.MaxLength = objTrackSetting.BwPrint.Limit.MaxLength
        End Sub

        ''' <summary>
        ''' ユーザー情報用のコントロールをセットする
        ''' </summary>
        ''' <param name="objComboTotal">合計用コンボボックス</param>
        ''' <param name="objCheckTotal">合計用チェックボックス</param>
        ''' <param name="objLabelTotal">合計用ラベル</param>
        ''' <param name="objComboColor">カラー用コンボボックス</param>
        ''' <param name="objCheckColor">カラー用チェックボックス</param>
        ''' <param name="objLabelColor">カラー用ラベル</param>
        ''' <param name="objComboBw">白黒用コンボボックス</param>
        ''' <param name="objCheckBw">白黒用チェックボックス</param>
        ''' <param name="objLabelbw">白黒用ラベル</param>
        ''' <param name="objAuthUserSetting">ユーザー設定情報のコレクション</param>
        ''' <remarks>無し</remarks>
        Public Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, ByVal objComboColor As ComboBox, ByVal objCheckColor As CheckBox, ByVal objLabelColor As Label, ByVal objComboBw As ComboBox, ByVal objCheckBw As CheckBox, ByVal objLabelbw As Label, ByVal objAuthUserSetting As DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Auth.CAuthUserSetting)
            myComboTotal = objComboTotal
            myComboColor = objComboColor
            myComboBw = objComboBw
            myCheckTotal = objCheckTotal
            myCheckColor = objCheckColor
            myCheckBw = objCheckBw

            ' Same steps as the track overload, reading the user setting's TotalPrint, ColorPrint
            ' and BwPrint limit definitions.
            myLimitMaxTotal = GetMax(objAuthUserSetting.TotalPrint.Limit)
            myLimitMaxColor = GetMax(objAuthUserSetting.ColorPrint.Limit)
            myLimitMaxBw = GetMax(objAuthUserSetting.BwPrint.Limit)
            objLabelTotal.Text = "(1-" + myLimitMaxTotal.ToString + ")"

            objLabelColor.Text = "(1-" + myLimitMaxColor.ToString + ")"
            objLabelbw.Text = "(1-" + myLimitMaxBw.ToString + ")"

            objComboTotal.MaxLength = objAuthUserSetting.TotalPrint.Limit.MaxLength
            objComboColor.MaxLength = objAuthUserSetting.ColorPrint.Limit.MaxLength
            objComboBw.MaxLength = objAuthUserSetting.BwPrint.Limit.MaxLength
        End Sub

        ''' <summary>
        ''' 入力可能な最大の値を返す
        ''' </summary>
        ''' <param name="objDefineItem">詳細設定情報の項目を表すオブジェクト</param>
        ''' <returns>入力可能な最大の値を返す</returns>
        ''' <remarks>無し</remarks>
        Private Function GetMax(ByVal objDefineItem As DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter.CDefineItem) As Integer
            'Maxプロパティが取得できれば終了
            If IsNumeric(objDefineItem.Max) Then
                ' IsNumeric accepts a number or numeric text, and the Max value is converted
                ' implicitly to Integer on return.
                Return objDefineItem.Max
            End If
            '入力文字数から入力可能な最大の値を取得し返す
            If IsNumeric(objDefineItem.MaxLength) Then
                ' Builds a string of MaxLength nines and converts it, e.g. MaxLength 3 gives "999"
                ' and so 999.
                Return CInt("".PadLeft(objDefineItem.MaxLength, "9"c))
            End If
            ' Neither Max nor MaxLength is numeric, so the bound is 0. VaridatorItem then rejects
            ' every checked value, and SetLimitSetting caps any positive result at 0.
            Return 0
        End Function

        ''' <summary>
        ''' 値の入力チェック
        ''' </summary>
        ''' <returns>エラーメッセージ</returns>
        ''' <remarks>無し</remarks>
        Public Function Varidator() As String
            ' An empty string means every check passed; callers test for "" and otherwise read
            ' ErrorPosition.
            Dim strRet As String = ""

            'どれか一つチェックされていなければエラー
            If Not IsChecked(myCheckTotal) AndAlso Not IsChecked(myCheckColor) AndAlso Not IsChecked(myCheckBw) Then
                myErrorPosition = ErrorPositionType.TotalChecked
                Return "Message_NoChecked"
            End If

            '各ItemのValidator
            strRet = VaridatorItem(myComboTotal, myCheckTotal, myLimitMaxTotal)
            If strRet <> "" Then
                myErrorPosition = ErrorPositionType.TotalLimit
                Return strRet
            End If

            strRet = VaridatorItem(myComboColor, myCheckColor, myLimitMaxColor)
            If strRet <> "" Then
                myErrorPosition = ErrorPositionType.ColorLimit
                Return strRet
            End If

            strRet = VaridatorItem(myComboBw, myCheckBw, myLimitMaxBw)
            If strRet <> "" Then
                myErrorPosition = ErrorPositionType.BwLimit
                Return strRet
            End If

            Return strRet
        End Function

        '引数で渡されたCheckBoxがチェックされていればTRUE、されていなければFALSEを返す
        Private Function IsChecked(ByVal objCheckBox As CheckBox) As Boolean
            ' Only Checked returns True; both Unchecked and Indeterminate return False.
            Select Case objCheckBox.CheckState
                Case CheckState.Checked
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '各Item　Combo入力文字のValidator
        Private Function VaridatorItem(ByVal objCombo As ComboBox, ByVal objCheck As CheckBox, ByVal intLimitMax As Integer) As String
            '1.チェックされている場合
            If IsChecked(objCheck) Then
                ' 2.comboで入力判定
                If Not IsNumeric(objCombo.Text) Then
                    ' IsNumeric rejects empty or non-numeric text first, so the CInt calls further
                    ' down only see text that converts.
                    Return "Message_NoNumeric"
                Else
                    ' 3.[-]入力エラー判定
                    If InStr(objCombo.Text, "-") <> 0 Then
                        ' The minus sign is rejected explicitly because IsNumeric accepts signed
                        ' text such as "-5".
                        Return "Message_CannotInputMinus"

                    ElseIf Len(objCombo.Text) > Len(intLimitMax.ToString()) Then
                        ' Digit counts are compared before converting. With a bound of 9999, the
                        ' text "00010" (five characters) fails even though its value is 10.
                        Return "Message_Limit_Over"

                    ElseIf CInt(objCombo.Text) > intLimitMax Or CInt(objCombo.Text) < 1 Then
                        ' Final range test is 1 to the bound inclusive; with bound 9999, "0" fails
                        ' and "9999" passes.
                        Return "Message_Limit_Over"

                    End If
                End If
            End If

            ' Also reached for an unchecked category, whose combo text is never inspected.
            Return ""
        End Function

        ''' <summary>
        ''' 上限値管理設定 リスト DB 反映
        ''' </summary>
        ''' <param name="objTrackInfo"></param>
        ''' <remarks></remarks>
        Public Sub UpdateLimitSettingTrack(ByVal objTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo)

            ' Entries whose IsEntry is False are left untouched and their edit flag is not
            ' changed.
            If objTrackInfo.IsEntry = False Then
                Return
            End If

            Dim blnTotalChanged As Boolean = False
            Dim blnColorChanged As Boolean = False
            Dim blnBwChanged As Boolean = False
            With objTrackInfo.TrackSetting
                ' Evaluated once before any category changes, so switching one limit on below
                ' cannot stop the next categories from also being switched on. It is True only
                ' when SettingOffToOn is set and all three limits start off.
                Dim blnIsCalcValue As Boolean = mySettingOffToOn And Not (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)

                If mySettingValueTotal > 0 Then
                    ' The limit flag and limit text are passed ByRef, so the on state and limit
                    ' string chosen by SetLimitSetting are written back to the track setting; the
                    ' counter argument is the entry's current usage.
                    blnTotalChanged = SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, mySettingValueTotal, .TotalPrint.LimitValue, objTrackInfo.TrackCounter.TotalCounter(False), myLimitMaxTotal, blnIsCalcValue)
                End If
                If mySettingValueColor > 0 Then
                    ' Each category is independent: one whose setting value is not above zero
                    ' keeps its limit and does not contribute to the change flag.
                    blnColorChanged = SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, mySettingValueColor, .ColorPrint.LimitValue, objTrackInfo.TrackCounter.ColorCounter(New DataObjectV34.Device.UserAuth.Parameter.CUserAndTrack), myLimitMaxColor, blnIsCalcValue)
                End If
                If mySettingValueBw > 0 Then
                    blnBwChanged = SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, mySettingValueBw, .BwPrint.LimitValue, objTrackInfo.TrackCounter.BwCounter(New DataObjectV34.Device.UserAuth.Parameter.CUserAndTrack), myLimitMaxBw, blnIsCalcValue)
                End If

            End With
            '変更があるものをリスト編集とする
            If (blnTotalChanged Or blnColorChanged Or blnBwChanged) Then
                ' Only a Modified entry is moved to Registered when a limit changed; entries in
                ' any other edit state keep their flag.
                If (objTrackInfo.EditFlag = EEditFlag.Modified) Then
                    objTrackInfo.EditFlag = EEditFlag.Registered
                End If
            End If

            Return

        End Sub

        ''' <summary>
        ''' 上限値管理設定 リスト DB 反映
        ''' </summary>
        ''' <param name="objUserInfo"></param>
        ''' <remarks></remarks>
        Public Sub UpdateLimitSettingUser(ByVal objUserInfo As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo)

            ' Same rules as UpdateLimitSettingTrack, applied to the user's AuthUserSetting and
            ' AuthCounter.
            If objUserInfo.IsEntry = False Then
                Return
            End If

            Dim blnTotalChanged As Boolean = False
            Dim blnColorChanged As Boolean = False
            Dim blnBwChanged As Boolean = False
            With objUserInfo.AuthUserSetting
                ' As in the track version, this is fixed before any change, so an entry that
                ' starts with all limits off has every set category switched on together.
                Dim blnIsCalcValue As Boolean = mySettingOffToOn And Not (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)

                If mySettingValueTotal > 0 Then
                    blnTotalChanged = SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, mySettingValueTotal, .TotalPrint.LimitValue, objUserInfo.AuthCounter.TotalCounter, myLimitMaxTotal, blnIsCalcValue)
                End If
                If mySettingValueColor > 0 Then
                    blnColorChanged = SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, mySettingValueColor, .ColorPrint.LimitValue, objUserInfo.AuthCounter.ColorCounter, myLimitMaxColor, blnIsCalcValue)
                End If
                If mySettingValueBw > 0 Then
                    blnBwChanged = SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, mySettingValueBw, .BwPrint.LimitValue, objUserInfo.AuthCounter.BwCounter, myLimitMaxBw, blnIsCalcValue)
                End If

            End With
            '変更があるものをリスト編集とする
            If (blnTotalChanged Or blnColorChanged Or blnBwChanged) Then
                ' A changed Modified user entry becomes Registered; other edit states are kept.
                If (objUserInfo.EditFlag = EEditFlag.Modified) Then
                    objUserInfo.EditFlag = EEditFlag.Registered
                End If
            End If

            Return

        End Sub

        ''' <summary>
        ''' 上限値設定処理
        ''' </summary>
        ''' <param name="blnLimitOn">上限のスイッチ：このメソッド内で値を設定する</param>
        ''' <param name="strLimit">上限値</param>
        ''' <param name="intSettingValue">設定値</param>
        ''' <param name="intOriginalLimitValue">上限値</param>
        ''' <param name="intOriginalCounterValue">カウンター値</param>
        ''' <param name="intMaxLimitValue">入力幅</param>
        ''' <returns>リストが変更されたらTRUE</returns>
        ''' <remarks>無し</remarks>
        Private Function SetLimitSetting(ByRef blnLimitOn As Boolean, ByRef strLimit As String, ByVal intSettingValue As Integer, ByVal intOriginalLimitValue As Integer, ByVal intOriginalCounterValue As Integer, ByVal intMaxLimitValue As Integer, ByVal blnSettingOffToOn As Boolean) As Boolean
            Dim intLimitValue As Integer = 0
            Dim blnChanged As Boolean = False

            ' AddCounterValue bases the new limit on current usage, e.g. counter 150 plus setting
            ' 100 gives 250. AddOriginalLimitValue bases it on the stored limit, e.g. limit 500
            ' plus 100 gives 600.
            Select Case myCalculationMethod
                Case CalculationMethodType.AddCounterValue
                    intLimitValue = intOriginalCounterValue + intSettingValue
                Case CalculationMethodType.AddOriginalLimitValue
                    intLimitValue = intOriginalLimitValue + intSettingValue
            End Select
            '入力チェック
            If intLimitValue > intMaxLimitValue Then
                ' The result is clamped into 1..max with the upper test first; e.g. a stored limit
                ' of 9950 plus 100 with max 9999 becomes 9999.
                intLimitValue = intMaxLimitValue
            ElseIf intLimitValue < 1 Then
                intLimitValue = 1
            End If

            ' A limit that is already on is always overwritten and reported as changed, even when
            ' the new text equals the old.
            If blnLimitOn Then
                '変更があればTRUE
                strLimit = intLimitValue.ToString
                blnChanged = True
            Else
                ' An off limit is switched on only when the caller's off-to-on flag allows it.
                ' Otherwise it stays off, its text is untouched and False is returned.
                If blnSettingOffToOn Then
                    '変更があればTRUE
                    blnLimitOn = True
                    strLimit = intLimitValue.ToString
                    blnChanged = True
                End If
            End If

            Return blnChanged
        End Function

        ''' <summary>
        ''' カウンタークリア設定 リスト DB 反映
        ''' </summary>
        ''' <param name="objTrackInfo"></param>
        ''' <remarks></remarks>
        Public Sub UpdateCounterClearSettingTrack(ByVal objTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo)
            ' Only entries with IsEntry set are considered; an Appended entry is skipped, and any
            ' other gets IsExecuteCounterClear set.
            With objTrackInfo
                If .IsEntry Then
                    ' 追加行なら設定なし
                    If (.EditFlag = EEditFlag.Appended) Then
                        Return
                    Else
                        .IsExecuteCounterClear = True
                    End If

                    ' 編集フラグ更新
                    If (.EditFlag = EEditFlag.Modified) Then
                        ' The edit flag is updated only after the clear flag is set: Modified
                        ' becomes Registered and other states are kept.
                        .EditFlag = EEditFlag.Registered
                    End If
                End If
            End With

        End Sub

        ''' <summary>
        ''' カウンタークリア設定 リスト DB 反映
        ''' </summary>
        ''' <param name="objUserInfo"></param>
        ''' <remarks></remarks>
        Public Sub UpdateCounterClearSettingUser(ByVal objUserInfo As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo)

            ' Same rules as the track version, applied to a user entry.
            With objUserInfo
                If .IsEntry Then
                    ' 追加行なら設定なし
                    If (.EditFlag = EEditFlag.Appended) Then
                        Return
                    Else
                        .IsExecuteCounterClear = True
                    End If

                    ' 編集フラグ更新
                    If (.EditFlag = EEditFlag.Modified) Then
                        .EditFlag = EEditFlag.Registered
                    End If
                End If
            End With

        End Sub

    End Class

End Namespace
