' Tracks whether the print-count limits of an edited record match those of the record shown in the
' overview list, and applies selected settings between the two. Compare is called with a record
' pair. It hands the total, colour and monochrome limit flags and values, plus a separate
' counter-reset flag, each to its own state object. Equals then reports True only while all four
' still report a match. Move later applies the same fields, but only the groups whose execute flag
' is set, and both flags start False.
Imports DataObjectV71 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace GUI.Setting.Authentication.Parameter
#Region "Limit object"
    Public Class CLimitSetting

#Region "Member variables"
        ''' <summary>
        ''' One state object per counter kind. Compare and Move pass each one the IsLimitOn flag and
        ''' the Limit value of the matching TotalPrint, ColorPrint or BwPrint entry, edit record
        ''' first and list record second.
        ''' </summary>
        Private myTotalLimit As New Parameter.CLimitBox             '使用総枚数
        Private myColorLimit As New Parameter.CLimitBox             'カラー枚数
        Private myBwLimit As New Parameter.CLimitBox                'モノクロ枚数
        ''' <summary>
        ''' Gates only the three limit boxes in Move. Compare and Equals never read it, so a
        ''' mismatch is still recorded even when the limits will not be applied.
        ''' </summary>
        Private myExecuteLimitSetting As Boolean = False            '設定適用対象フラグ(制限)[対象：True 対象外：False(デフォルト)]
        ''' <summary>
        ''' Gates only myClearCounterCheck in Move and is independent of myExecuteLimitSetting. The
        ''' counter reset can therefore be applied without the limits, and the limits without the
        ''' reset.
        ''' </summary>
        Private myExecuteCounterSetting As Boolean = False          '設定適用対象フラグ(カウント)[対象：True 対象外：False(デフォルト)]
        ''' <summary>
        ''' Fed with the separate blnEdit/blnList flags passed to Compare and Move, not with a field
        ''' of the record objects.
        ''' </summary>
        Private myClearCounterCheck As New Parameter.CCheckBox      '制限リセットチェック
#End Region

#Region "Public methods"
        ''' <summary>
        ''' 現在の設定を前回起動時の概要表示取得時の設定と比較する
        ''' </summary>
        ''' <value>False(=前回と異なる)/True(=前回通り)</value>
        ''' <returns>False(=前回と異なる)/True(=前回通り)</returns>
        Public ReadOnly Property Equals() As Boolean
            Get
                ' Uses And rather than AndAlso, so all four Equals properties are read even after
                ' one is False. The result is True only when every one is True; for example, True,
                ' True, False, True gives False. The two execute flags play no part here.
                Return _
                    myTotalLimit.Equals And _
                    myColorLimit.Equals And _
                    myBwLimit.Equals And _
                    myClearCounterCheck.Equals
            End Get
        End Property
#End Region

#Region "Public methods"
        ''' <summary>
        ''' 操作対象（追加）レコードのプロパティのコレクションを比較して設定を順次適用する
        ''' </summary>
        ''' <param name="objEdit">操作対象（追加）レコードのプロパティのコレクション</param>
        ''' <param name="objList">概要表示レコードのプロパティのコレクション</param>
        ''' <param name="blnEdit">操作対象（追加）レコードの指定プロパティ(出力先：カウントリセットチェック)</param>
        ''' <param name="blnList">概要表示レコードの指定プロパティ(出力先：カウントリセットチェック)</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef objEdit As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByVal objList As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByRef blnEdit As Boolean, ByVal blnList As Boolean)

            ' Both Compare overloads have identical bodies and differ only in the record type, so
            ' a change to the field mapping here must be repeated in the CAuthUserSetting
            ' overload.
            myTotalLimit.Compare( _
                objEdit.TotalPrint.IsLimitOn, _
                objEdit.TotalPrint.Limit, _
                objList.TotalPrint.IsLimitOn, _
                objList.TotalPrint.Limit)

            myColorLimit.Compare( _
                objEdit.ColorPrint.IsLimitOn, _
                objEdit.ColorPrint.Limit, _
                objList.ColorPrint.IsLimitOn, _
                objList.ColorPrint.Limit)

            myBwLimit.Compare( _
                objEdit.BwPrint.IsLimitOn, _
                objEdit.BwPrint.Limit, _
                objList.BwPrint.IsLimitOn, _
                objList.BwPrint.Limit)

            ' The counter-reset flag is compared last, and unlike in Move it is not gated by any
            ' flag.
            myClearCounterCheck.Compare(blnEdit, blnList)

        End Sub

        ''' <summary>
        ''' 操作対象レコードのプロパティのコレクションを比較して設定を順次適用する
        ''' </summary>
        ''' <param name="objEdit">操作対象レコードのプロパティのコレクション</param>
        ''' <param name="objList">概要表示レコードのプロパティのコレクション</param>
        ''' <param name="blnEdit">操作対象レコードの指定プロパティ(出力先：カウントリセットチェック)</param>
        ''' <param name="blnList">概要表示レコードの指定プロパティ(出力先：カウントリセットチェック)</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef objEdit As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objList As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByRef blnEdit As Boolean, ByVal blnList As Boolean)

            ' Same field mapping as the CTrackSetting overload, so both record types reduce to the
            ' same four comparisons.
            myTotalLimit.Compare( _
                objEdit.TotalPrint.IsLimitOn, _
                objEdit.TotalPrint.Limit, _
                objList.TotalPrint.IsLimitOn, _
                objList.TotalPrint.Limit)

            myColorLimit.Compare( _
                objEdit.ColorPrint.IsLimitOn, _
                objEdit.ColorPrint.Limit, _
                objList.ColorPrint.IsLimitOn, _
                objList.ColorPrint.Limit)

            myBwLimit.Compare( _
                objEdit.BwPrint.IsLimitOn, _
                objEdit.BwPrint.Limit, _
                objList.BwPrint.IsLimitOn, _
                objList.BwPrint.Limit)

            myClearCounterCheck.Compare(blnEdit, blnList)

        End Sub

        ''' <summary>
        ''' 操作対象（追加）レコードに設定を適用する
        ''' </summary>
        ''' <param name="objEdit">操作対象（追加）レコードのプロパティのコレクション</param>
        ''' <param name="objList">概要表示レコードのプロパティのコレクション</param>
        ''' <param name="blnEdit">操作対象(追加)レコードの指定プロパティ(出力先：カウントリセットチェック)</param>
        ''' <param name="blnList">概要表示レコードの指定プロパティ(出力先：カウントリセットチェック)</param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef objEdit As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByVal objList As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            '設定適用対象の場合
            If myExecuteLimitSetting = True Then
                ' Runs only when ExecuteLimitSetting is True. With the default False, all three
                ' limits are left untouched on both records.
                myTotalLimit.Move( _
                    objEdit.TotalPrint.IsLimitOn, _
                    objEdit.TotalPrint.Limit, _
                    objList.TotalPrint.IsLimitOn, _
                    objList.TotalPrint.Limit)

                myColorLimit.Move( _
                    objEdit.ColorPrint.IsLimitOn, _
                    objEdit.ColorPrint.Limit, _
                    objList.ColorPrint.IsLimitOn, _
                    objList.ColorPrint.Limit)

                myBwLimit.Move( _
                    objEdit.BwPrint.IsLimitOn, _
                    objEdit.BwPrint.Limit, _
                    objList.BwPrint.IsLimitOn, _
                    objList.BwPrint.Limit)
            End If
            '設定適用対象の場合
            If myExecuteCounterSetting = True Then
                ' blnList is declared ByRef in Move but ByVal in Compare, so only here does the
                ' check box receive the list-side flag by reference.
                myClearCounterCheck.Move(blnEdit, blnList)
            End If

        End Sub

        ''' <summary>
        ''' 操作対象レコードに設定を適用する
        ''' </summary>
        ''' <param name="objEdit">操作対象レコードのプロパティのコレクション</param>
        ''' <param name="objList">概要表示レコードのプロパティのコレクション</param>
        ''' <param name="blnEdit">操作対象レコードの指定プロパティ(出力先：カウントリセットチェック)</param>
        ''' <param name="blnList">概要表示レコードの指定プロパティ(出力先：カウントリセットチェック)</param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef objEdit As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objList As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            '設定適用対象の場合
            If myExecuteLimitSetting = True Then
                ' Mirrors the CTrackSetting overload of Move, including both execute-flag gates.
                myTotalLimit.Move( _
                    objEdit.TotalPrint.IsLimitOn, _
                    objEdit.TotalPrint.Limit, _
                    objList.TotalPrint.IsLimitOn, _
                    objList.TotalPrint.Limit)

                myColorLimit.Move( _
                    objEdit.ColorPrint.IsLimitOn, _
                    objEdit.ColorPrint.Limit, _
                    objList.ColorPrint.IsLimitOn, _
                    objList.ColorPrint.Limit)

                myBwLimit.Move( _
                    objEdit.BwPrint.IsLimitOn, _
                    objEdit.BwPrint.Limit, _
                    objList.BwPrint.IsLimitOn, _
                    objList.BwPrint.Limit)
            End If
            '設定適用対象の場合
            If myExecuteCounterSetting = True Then
                myClearCounterCheck.Move(blnEdit, blnList)
            End If

        End Sub

#End Region

#Region "Methods"
        ''' <summary>
        ''' The setters replace the state object outright. Equals then reads the new object, and
        ''' nothing is carried over from the old one.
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
        Public Property ClearCounterCheck() As Parameter.CCheckBox
            Get
                Return myClearCounterCheck
            End Get
            Set(ByVal Value As Parameter.CCheckBox)
                myClearCounterCheck = Value
            End Set
        End Property
        ''' <summary>
        ''' Must be set True before Move for the three limits to be applied; nothing inside this
        ''' class changes it.
        ''' </summary>
        Public Property ExecuteLimitSetting() As Boolean
            Get
                Return myExecuteLimitSetting
            End Get
            Set(ByVal Value As Boolean)
                myExecuteLimitSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Must be set True before Move for the counter-reset flag to be applied; nothing inside
        ''' this class changes it.
        ''' </summary>
        Public Property ExecuteCounterSetting() As Boolean
            Get
                Return myExecuteCounterSetting
            End Get
            Set(ByVal Value As Boolean)
                myExecuteCounterSetting = Value
            End Set
        End Property

#End Region

    End Class
#End Region
End Namespace
