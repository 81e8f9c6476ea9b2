' Holds the counter-limit values entered on the form and applies them to track or user
' authentication entries. One SetControls overload binds the Total combo box and check box and
' derives the upper bound from the setting definition. Varidator then checks that input and
' records in ErrorPosition which check failed. The caller sets CalculationMethod, SettingOffToOn
' and the SettingValue properties. UpdateLimitSettingTrack or UpdateLimitSettingUser then computes
' a clamped limit for each of Total, Color and Bw through SetLimitSetting, and changes a
' Registered entry to Modified when any limit was written; the counter-clear methods flag entries
' in the same way.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine

Namespace GUI.Setting.Authentication

    ''' <summary>
    '''　カウンター上限管理　コンボボックスに関わるコントロール操作などのクラス
    ''' </summary>
    Public Class CResultCounterLimitSetting

        '上限値
        Private myLimitMaxTotal As Integer
        Private myLimitMaxColor As Integer
        Private myLimitMaxBw As Integer

        '操作対象のコンボボックス結果をセットする
        Private myComboTotal As ComboBox
        Private myComboColor As ComboBox
        Private myComboBw As ComboBox

        '操作対象のチェックボックス結果をセットする
        Private myCheckTotal As CheckBox
        Private myCheckColor As CheckBox
        Private myCheckBw As CheckBox

        ''' <summary>
        ''' Written only by Varidator, which sets TotalChecked or TotalLimit when input fails and
        ''' leaves the value unchanged when input passes.
        ''' </summary>
        Private myErrorPosition As ErrorPositionType = ErrorPositionType.NoError
        Private myTarget As TargetType = TargetType.AllItem
        Private myCalculationMethod As CalculationMethodType = CalculationMethodType.AddCounterValue
        ''' <summary>
        ''' The update methods apply a category only when its value is above 0, so a category left
        ''' at -1 (or set to 0) is skipped for every entry.
        ''' </summary>
        Private mySettingValueTotal As Integer = -1
        Private mySettingValueColor As Integer = -1
        Private mySettingValueBw As Integer = -1
        ''' <summary>
        ''' When True, an entry whose Total, Color and Bw limits are all off gets the computed
        ''' limits switched on; an entry with at least one limit on only has its enabled limits
        ''' rewritten.
        ''' </summary>
        Private mySettingOffToOn As Boolean = False
        Private myDataCount As Integer
        Private mySelectedItemCount As Integer
        Private myTotalSettingItemCount As Integer
        Private myColorSettingItemCount As Integer
        Private myBwSettingItemCount As Integer

        ''' <summary>
        ''' Parse1の結果（エラー）をセット
        ''' </summary>
        Public ReadOnly Property ErrorPosition As ErrorPositionType
            Get
                Return myErrorPosition
            End Get
        End Property

#Region "実行時の設定項目(ユーザー操作依存)"

        ''' <summary>
        ''' 項目選択時　ラジオボタン
        ''' </summary>
        Public Property Target As TargetType
            Get
                Return myTarget
            End Get
            Set(ByVal value As TargetType)
                myTarget = value
            End Set
        End Property

        ''' <summary>
        ''' 計算方法　ラジオボタン
        ''' </summary>
        Public Property CalculationMethod As CalculationMethodType
            Get
                Return myCalculationMethod
            End Get
            Set(ByVal value As CalculationMethodType)
                myCalculationMethod = value
            End Set
        End Property

#End Region


#Region "実行時に更新を行うための項目"
        ''' <summary>
        ''' Total 設定値
        ''' </summary>
        Public Property SettingValueTotal As Integer
            Get
                Return mySettingValueTotal
            End Get
            Set(ByVal value As Integer)
                mySettingValueTotal = value
            End Set
        End Property

        ''' <summary>
        ''' Color 設定値
        ''' </summary>
        Public Property SettingValueColor As Integer
            Get
                Return mySettingValueColor
            End Get
            Set(ByVal value As Integer)
                mySettingValueColor = value
            End Set
        End Property

        ''' <summary>
        ''' Bw 設定値
        ''' </summary>
        Public Property SettingValueBw As Integer
            Get
                Return mySettingValueBw
            End Get
            Set(ByVal value As Integer)
                mySettingValueBw = value
            End Set
        End Property

        ''' <summary>
        ''' 有効無効にかかわらず新しくonにする判断
        ''' </summary>
        Public Property SettingOffToOn As Boolean
            Get
                Return mySettingOffToOn
            End Get
            Set(ByVal value As Boolean)
                mySettingOffToOn = value
            End Set
        End Property
#End Region

#Region "実行時に更新を行うための項目２"

        ''' <summary>
        ''' データ件数
        ''' </summary>
        Public Property DataCount As Integer
            Get
                Return myDataCount
            End Get
            Set(ByVal value As Integer)
                myDataCount = value
            End Set
        End Property

        ''' <summary>
        ''' 選択された項目数
        ''' </summary>
        Public Property SelectedItemCount As Integer
            Get
                Return mySelectedItemCount
            End Get
            Set(ByVal value As Integer)
                mySelectedItemCount = value
            End Set
        End Property

        ''' <summary>
        ''' Totalチェックされている項目の数
        ''' </summary>
        Public Property TotalSettingItemCount As Integer
            Get
                Return myTotalSettingItemCount
            End Get
            Set(ByVal value As Integer)
                myTotalSettingItemCount = value
            End Set
        End Property

        ''' <summary>
        ''' Colorチェックされている項目の数
        ''' </summary>
        Public Property ColorSettingItemCount As Integer
            Get
                Return myColorSettingItemCount
            End Get
            Set(ByVal value As Integer)
                myColorSettingItemCount = value
            End Set
        End Property

        ''' <summary>
        ''' Bwチェックされている項目の数
        ''' </summary>
        Public Property BwSettingItemCount As Integer
            Get
                Return myBwSettingItemCount
            End Get
            Set(ByVal value As Integer)
                myBwSettingItemCount = value
            End Set
        End Property

#End Region


#Region " Total 登録編集画面・ユーザー管理パネル用 "

        ''' <summary>
        ''' Total　画面部品　コピーフォームへセット
        ''' </summary>
        Public Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, ByVal objTrackSetting As Define.Objects.Auth.CTrackSetting)
            ' Varidator reads the combo box, check box and bound set here, so one SetControls
            ' overload must run before validation.
            myComboTotal = objComboTotal
            myCheckTotal = objCheckTotal
            myLimitMaxTotal = GetMax(objTrackSetting.TotalPrint.Limit)

            ' The label shows the accepted range, for example "(1-9999)" when the definition has
            ' no numeric Max but a MaxLength of 4.
            objLabelTotal.Text = "(1-" & myLimitMaxTotal.ToString & ")"
            ' Typing is capped at the definition's length, and VaridatorItem also rejects text
            ' with more digits than the bound.
            objComboTotal.MaxLength = CInt(objTrackSetting.TotalPrint.Limit.MaxLength)

        End Sub

        ''' <summary>
        ''' Total　画面部品 ユーザー用
        ''' </summary>
        Public Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, ByVal objAuthUserSetting As Define.Objects.Auth.CAuthUserSetting)
            ' Same as the track overload, but the bound and length come from the user's
            ' authentication setting definition.
            myComboTotal = objComboTotal
            myCheckTotal = objCheckTotal
            myLimitMaxTotal = GetMax(objAuthUserSetting.TotalPrint.Limit)

            objLabelTotal.Text = "(1-" & myLimitMaxTotal.ToString & ")"
            objComboTotal.MaxLength = CInt(objAuthUserSetting.TotalPrint.Limit.MaxLength)

        End Sub

#End Region

        ''' <summary>
        ''' 設定画面に従い
        ''' 最大値を取得（コンボボックスのみ）
        ''' </summary>
        Private Function GetMax(ByVal objDefineItem As Define.Objects.Defines.Parameter.CDefineItem) As Integer

            ' A numeric Max wins; otherwise the bound is MaxLength nines, so MaxLength 4 pads an
            ' empty string to "9999" and returns 9999; with neither value numeric the bound is 0,
            ' and any checked input then fails the range check.
            If IsNumeric(objDefineItem.Max) = True Then
                Return CInt(objDefineItem.Max)
            Else
                If IsNumeric(objDefineItem.MaxLength) = True Then
                    Return CInt(CStr("").PadLeft(CInt(objDefineItem.MaxLength), "9"c))
                Else
                    Return 0
                End If
            End If

        End Function

#Region " Parse "

        ''' <summary>
        ''' 個別設定　バリデータ　エラーポジションを返す（if文により決まった順にチェック）
        ''' </summary>
        Public Function Varidator() As String

            Dim resStr As String = ""

            '未チェックの場合は
            If IsChecked(myCheckTotal) = False Then
                ' An unchecked or indeterminate Total box is an error by itself, so VaridatorItem
                ' below always sees a checked box.
                myErrorPosition = ErrorPositionType.TotalChecked
                Return "Message_NoChecked"
            End If

            ' An empty result means the input passed every check; it is also the value this method
            ' returns on success.
            resStr = VaridatorItem(myComboTotal, myCheckTotal, myLimitMaxTotal)
            If resStr <> "" Then
                myErrorPosition = ErrorPositionType.TotalLimit
                Return resStr
            End If

            Return resStr

        End Function

        Private Function IsChecked(ByVal objCheckBox As CheckBox) As Boolean
            ' Only Checked counts as checked; Indeterminate is treated the same as Unchecked.
            Select Case objCheckBox.CheckState
                Case CheckState.Checked
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' アイテムをバリデートして結果を返す
        ''' </summary>
        ''' <param name="objCombo">コンボボックス</param>
        ''' <param name="objCheck">チェックボックス</param>
        ''' <param name="intLimitMax">上限値</param>
        ''' <returns>エラーメッセージ（エラーが発生しない場合は"")</returns>
        Private Function VaridatorItem(ByVal objCombo As ComboBox, ByVal objCheck As CheckBox, ByVal intLimitMax As Integer) As String

            If IsChecked(objCheck) = True Then
                ' The checks run in a fixed order and the first failure wins: not numeric, then a
                ' minus sign, then too many digits, then outside 1 to max.
                If IsNumeric(objCombo.Text) = False Then
                    Return "Message_NoNumeric"
                End If
                If InStr(objCombo.Text, "-") <> 0 Then
                    Return "Message_CannotInputMinus"
                End If

                '最大文字数超過してないか？
                If Len(objCombo.Text) > Len(intLimitMax.ToString) Then
                    ' Comparing digit counts before CInt keeps a very long digit string from
                    ' overflowing the conversion; with a max of 9999, "12345" fails here because
                    ' its 5 digits exceed 4.
                    Return "Message_Limit_Over"
                End If

                ' This uses the same message as the length check, so with a max of 9999 both "0"
                ' and "10000" give Message_Limit_Over.
                If (CInt(objCombo.Text) > intLimitMax) Or (CInt(objCombo.Text) < 1) Then
                    Return "Message_Limit_Over"
                End If

            End If

            Return ""

        End Function

#End Region

#Region "Total Color Bw 既存の制限をAddして挙げる"

        ''' <summary>
        ''' トラック　各チェックボックスおよび上限値の計算をセットする
        ''' </summary>
        Public Sub UpdateLimitSettingTrack(ByVal objTrackInfo As DataObjectV345.Device.UserAuth.CTrackInfo)
            ' Entries whose IsEntry is False are left untouched and are not marked as edited.
            With objTrackInfo
                If .IsEntry = False Then Exit Sub

                Dim resLimitTotal As Boolean = False
                Dim resLimitColor As Boolean = False
                Dim resLimitBw As Boolean = False

                With .TrackSetting

                    ' This is evaluated once, before any category changes, so switching on Total
                    ' does not stop Color and Bw from also being switched on for the same entry.
                    Dim settingFirst As Boolean = mySettingOffToOn And (Not (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)) '有効無効にかかわらず、新しくonにする判断

                    ' The ByRef arguments carry the new on flag and limit string back into the
                    ' track setting; the counter argument is the base used when CalculationMethod
                    ' is AddCounterValue.
                    If mySettingValueTotal > 0 Then
                        resLimitTotal = SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, mySettingValueTotal, .TotalPrint.LimitValue, objTrackInfo.TrackCounter.TotalCounter(False), myLimitMaxTotal, settingFirst)
                    End If

                    If mySettingValueColor > 0 Then
                        resLimitColor = SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, mySettingValueColor, .ColorPrint.LimitValue, objTrackInfo.TrackCounter.ColorCounter(New DataObjectV345.Device.UserAuth.Parameter.CUserAndTrack), myLimitMaxColor, settingFirst)
                    End If

                    If mySettingValueBw > 0 Then
                        resLimitBw = SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, mySettingValueBw, .BwPrint.LimitValue, objTrackInfo.TrackCounter.BwCounter(New DataObjectV345.Device.UserAuth.Parameter.CUserAndTrack), myLimitMaxBw, settingFirst)
                    End If

                End With

                'いずれかが設定変更された場合
                If (resLimitTotal Or resLimitColor Or resLimitBw) AndAlso .EditFlag = EEditFlag.Registered Then
                    'NoUpdateを切り替え
                    .EditFlag = EEditFlag.Modified
                End If

            End With
        End Sub

        ''' <summary>
        ''' ユーザー　各チェックボックスおよび上限値の計算をセットする
        ''' </summary>
        Public Sub UpdateLimitSettingUser(ByVal objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo)
            ' Follows the same flow as UpdateLimitSettingTrack, but reads and writes the user's
            ' AuthUserSetting and takes its counters from AuthCounter.
            With objUserInfo
                If .IsEntry = False Then Exit Sub

                Dim resLimitTotal As Boolean = False
                Dim resLimitColor As Boolean = False
                Dim resLimitBw As Boolean = False

                With .AuthUserSetting

                    ' As in the track version, this is computed before any limit is switched on,
                    ' so all three categories decide from the entry's original state.
                    Dim settingFirst As Boolean = mySettingOffToOn And (Not (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)) '有効無効にかかわらず、新しくonにする判断

                    If mySettingValueTotal > 0 Then
                        resLimitTotal = SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, mySettingValueTotal, .TotalPrint.LimitValue, objUserInfo.AuthCounter.TotalCounter, myLimitMaxTotal, settingFirst)
                    End If

                    If mySettingValueColor > 0 Then
                        resLimitColor = SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, mySettingValueColor, .ColorPrint.LimitValue, objUserInfo.AuthCounter.ColorCounter, myLimitMaxColor, settingFirst)
                    End If

                    If mySettingValueBw > 0 Then
                        resLimitBw = SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, mySettingValueBw, .BwPrint.LimitValue, objUserInfo.AuthCounter.BwCounter, myLimitMaxBw, settingFirst)
                    End If

                End With

                'いずれかが設定変更された場合
                If (resLimitTotal Or resLimitColor Or resLimitBw) AndAlso .EditFlag = EEditFlag.Registered Then
                    'NoUpdateを切り替え
                    .EditFlag = EEditFlag.Modified
                End If

            End With
        End Sub

        ''' <summary>
        ''' Total,Color,Bwのいずれかの計算を行う（トラック、ユーザー共通）
        ''' </summary>
        ''' <param name="blnLimitOn">ON/OFF項目</param>
        ''' <param name="strLimit">計算する項目</param>
        ''' <param name="intSettingValue">設定値</param>
        ''' <param name="intOriginalLimitValue">オリジナル制限値</param>
        ''' <param name="intOriginalCounterValue">オリジナルカウンター値</param>
        ''' <param name="intMaxLimitValue">上限最大値</param>
        Private Function SetLimitSetting(ByRef blnLimitOn As Boolean, ByRef strLimit As String, _
                                         ByVal intSettingValue As Integer, ByVal intOriginalLimitValue As Integer, ByVal intOriginalCounterValue As Integer, _
                                         ByVal intMaxLimitValue As Integer, ByVal blnSettingOffToOn As Boolean) As Boolean

            ' Returns True only when it wrote a new limit string; the caller uses that to mark the
            ' entry as Modified.
            Dim resVal As Integer = 0
            SetLimitSetting = False

            'カウンター値もしくはオリジナル値に設定値が加算されて表示、保存される
            Select Case myCalculationMethod
                Case CalculationMethodType.AddCounterValue
                    ' For example, a counter of 120 plus a setting of 50 gives 170, so the limit
                    ' is raised relative to current usage.
                    resVal = intOriginalCounterValue + intSettingValue

                Case CalculationMethodType.AddOriginalLimitValue
                    ' For example, an existing limit of 300 plus a setting of 50 gives 350,
                    ' whatever the current usage is.
                    resVal = intOriginalLimitValue + intSettingValue

            End Select

            ' The result is clamped into 1 to max: with a max of 9999, a counter of 9990 plus 50
            ' becomes 9999, and a sum below 1 becomes 1.
            If resVal > intMaxLimitValue Then
                resVal = intMaxLimitValue
            ElseIf resVal < 1 Then
                resVal = 1
            End If

            ' An enabled limit is always rewritten; a disabled one is switched on only when
            ' blnSettingOffToOn is True, otherwise nothing changes and False is returned.
            If blnLimitOn = True Then
                strLimit = resVal.ToString
                SetLimitSetting = True
            ElseIf blnSettingOffToOn = True Then
                blnLimitOn = True
                strLimit = resVal.ToString
                SetLimitSetting = True
            End If

        End Function

#End Region

#Region "Total Color Bw カウンタークリア"

        ''' <summary>
        ''' トラック　各チェックボックスをセットする
        ''' </summary>
        Public Sub UpdateCounterClearSettingTrack(ByVal objTrackInfo As DataObjectV345.Device.UserAuth.CTrackInfo)
            With objTrackInfo
                ' Entries not in use and entries whose EditFlag is Appended are skipped; every
                ' other entry is flagged for a counter clear.
                If .IsEntry = False Then Exit Sub

                If .EditFlag = EEditFlag.Appended Then Exit Sub


                ' Only Registered entries move to Modified; entries already Modified or in any
                ' other state keep their flag.
                .IsExecuteCounterClear = True

                'いずれかが設定変更された場合
                If .EditFlag = EEditFlag.Registered Then
                    'NoUpdateを切り替え
                    .EditFlag = EEditFlag.Modified
                End If


            End With
        End Sub


        ''' <summary>
        ''' ユーザー　各チェックボックスをセットする
        ''' </summary>
        Public Sub UpdateCounterClearSettingUser(ByVal objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo)
            With objUserInfo
                ' Same rules as the track version: unused and Appended entries are skipped, and
                ' only a Registered flag becomes Modified.
                If .IsEntry = False Then Exit Sub

                If .EditFlag = EEditFlag.Appended Then Exit Sub

                .IsExecuteCounterClear = True

                'いずれかが設定変更された場合
                If .EditFlag = EEditFlag.Registered Then
                    'NoUpdateを切り替え
                    .EditFlag = EEditFlag.Modified
                End If

            End With
        End Sub

#End Region

#Region "enum"

        ''' <summary>
        ''' 項目対象　定数
        ''' </summary>
        Public Enum TargetType
            SelectedItem = 0
            AllItem = 1
        End Enum

        ''' <summary>
        ''' Selects the base that SetLimitSetting adds the setting value to: the entry's counter, or
        ''' its existing limit.
        ''' </summary>
        Public Enum CalculationMethodType
            AddCounterValue = 0
            AddOriginalLimitValue = 1
        End Enum

        ''' <summary>
        ''' Varidator in this class sets only TotalChecked and TotalLimit; NoError is the initial
        ''' value.
        ''' </summary>
        Public Enum ErrorPositionType
            NoError = 0
            TotalChecked = 1
            ColorChecked = 2
            BwChecked = 3
            TotalLimit = 4
            ColorLimit = 5
            BwLimit = 6
        End Enum

#End Region


    End Class

End Namespace
