' Groups the edit state for the total, colour and black-and-white limits plus the clear-counter
' check, and passes work on to each of them side by side. Compare hands each limit box the edited
' and listed IsLimitOn/Limit pair of its own print category, and hands the check box the two
' booleans. Move passes the same pairs on, but only for the groups whose Execute flag was set
' beforehand. Equals combines the four held objects' own Equals, so it reflects whatever those
' objects recorded during Compare. Compare and Move each have matching overloads for CTrackSetting
' and CAuthUserSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter
''' <summary>
''' 上限設定のオブジェクトの集合を保持する
''' </summary>
''' <remarks></remarks>
Public Class CLimitSetting
    ''' <summary>
    ''' Each holder is created with the instance, so the properties below return a live object
    ''' unless a caller assigns Nothing through a setter.
    ''' </summary>
    Private myTotalLimit As New CLimitBox
    Private myColorLimit As New CLimitBox
    Private myBwLimit As New CLimitBox
    Private myClearCounterCheck As New CCheckBox

    ''' <summary>
    ''' Both Execute flags start False, so calling Move on a fresh instance changes nothing until
    ''' the caller sets ExecuteLimitSetting or ExecuteCounterSetting.
    ''' </summary>
    Private myExecuteLimitSetting As Boolean = False
    Private myExecuteCounterSetting As Boolean = False

    '-------------------------------------------------------------------------------
    '　機能：編集状態をチェックする
    '　引数：なし
    '　戻値：True - 保持している全てのオブジェクトが、変化なしの状態にある場合
    '　　　　False - 保持しているオブジェクトの中に１つでも、
    '　　　　　　　　変化ありの状態にあるオブジェクトがあった場合
    '-------------------------------------------------------------------------------
    Public ReadOnly Property Equals() As Boolean
        Get
            ' The plain And evaluates all four Equals properties rather than stopping at the first
            ' False; the result is True only when every held object reports no change, e.g. three
            ' unchanged limits and a changed counter check give False.
            Return myTotalLimit.Equals And myColorLimit.Equals And myBwLimit.Equals And _
                myClearCounterCheck.Equals
        End Get
    End Property

    '-------------------------------------------------------------------------------
    '　機能：総上限のCLimitBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：総上限のオブジェクト
    '-------------------------------------------------------------------------------
    Public Property TotalLimit() As CLimitBox
        Get
            Return myTotalLimit
        End Get
        Set(ByVal Value As CLimitBox)
            ' Replacing a box drops the state held by the previous one, and later Compare and Move
            ' calls reach the new instance.
            myTotalLimit = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：カラー上限のCLimitBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：カラー上限のオブジェクト
    '-------------------------------------------------------------------------------
    Public Property ColorLimit() As CLimitBox
        Get
            Return myColorLimit
        End Get
        Set(ByVal Value As CLimitBox)
            myColorLimit = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：白黒上限のCLimitBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：白黒上限のオブジェクト
    '-------------------------------------------------------------------------------
    Public Property BwLimit() As CLimitBox
        Get
            Return myBwLimit
        End Get
        Set(ByVal Value As CLimitBox)
            myBwLimit = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：上限カウンタクリアチェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：上限カウンタクリアチェックのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property ClearCounterCheck() As CCheckBox
        Get
            Return myClearCounterCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myClearCounterCheck = Value
        End Set
    End Property


    ''' <summary>
    ''' 上限設定の登録・編集を実行するか否かを確認する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ExecuteLimitSetting() As Boolean
        Get
            Return myExecuteLimitSetting
        End Get
        Set(ByVal Value As Boolean)
            ' Read only by Move; Compare ignores this flag.
            myExecuteLimitSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' カウンタのクリアを実行するか否かを確認する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ExecuteCounterSetting() As Boolean
        Get
            Return myExecuteCounterSetting
        End Get
        Set(ByVal Value As Boolean)
            ' Gates only the clear-counter part of Move; the three limits are gated separately by
            ' ExecuteLimitSetting.
            myExecuteCounterSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Compares the edited settings against the listed ones category by category, passing the
    ''' TotalPrint, ColorPrint and BwPrint IsLimitOn and Limit values to the box of the same
    ''' category; the Execute flags are not consulted here, so all four held objects are reached on
    ''' every call.
    ''' </summary>
    Public Sub Compare(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting, ByRef blnEdit As Boolean, ByVal blnList As Boolean)
        myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
        myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
        myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
        myClearCounterCheck.Compare(blnEdit, blnList)
    End Sub

    ''' <summary>
    ''' Same sequence as the CTrackSetting overload, reading the same property paths from
    ''' CAuthUserSetting objects.
    ''' </summary>
    Public Sub Compare(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting, ByRef blnEdit As Boolean, ByVal blnList As Boolean)
        myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
        myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
        myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
        myClearCounterCheck.Compare(blnEdit, blnList)
    End Sub
    ''' <summary>
    ''' Hands the edited and listed values to each held object's Move in two independent groups: the
    ''' three limits when ExecuteLimitSetting is True, and the counter check when
    ''' ExecuteCounterSetting is True; with both flags False the call has no effect. blnList is
    ''' taken ByRef here, while Compare takes it ByVal.
    ''' </summary>
    Public Sub Move(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting, ByRef blnEdit As Boolean, ByRef blnList As Boolean)
        If myExecuteLimitSetting Then
            myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
            myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
            myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
        End If
        If myExecuteCounterSetting Then myClearCounterCheck.Move(blnEdit, blnList)
    End Sub

    ''' <summary>
    ''' Same gating and order as the CTrackSetting overload, applied to CAuthUserSetting objects.
    ''' </summary>
    Public Sub Move(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting, ByRef blnEdit As Boolean, ByRef blnList As Boolean)
        If myExecuteLimitSetting Then
            myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
            myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
            myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
        End If
        If myExecuteCounterSetting Then myClearCounterCheck.Move(blnEdit, blnList)
    End Sub
End Class
End Namespace
