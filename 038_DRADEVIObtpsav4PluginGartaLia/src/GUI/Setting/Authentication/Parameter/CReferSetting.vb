' Holds the edit state for the reference settings: a level combo box, its enable check, a group
' enable check and twenty group check boxes indexed 0 to 19. Compare and Move take an edited and a
' listed CUserReferLicence and pass the matching pairs to each held object in a fixed order: the
' two enable checks first, then the level, then the group list. The per-group pairs are handed
' over only when both group lists hold exactly twenty entries. Equals reports True only when every
' held object's Equals is True.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter
''' <summary>
''' 参照ユーザー設定のオブジェクトの集合を保持する
''' </summary>
''' <remarks></remarks>
Public Class CReferSetting
    Private myReferLevelCombo As New CComboBox
    ''' <summary>
    ''' Declared with upper bound 19, so the array has twenty slots; they start as Nothing and are
    ''' filled by the constructor.
    ''' </summary>
    Private myReferGroupCheck(19) As CCheckBox
    Private myReferLevelEnabledCheck As New CCheckBox
    Private myReferGroupEnabledCheck As New CCheckBox

    Public Sub New()
        ' The field initialisers already create these objects and the constructor creates them
        ' again; the loop is what fills the array slots.
        myReferLevelCombo = New CComboBox
        Dim i As Integer
        ' UBound ties the loop to the declared size, so changing the bound above needs no other
        ' edit here.
        For i = 0 To UBound(myReferGroupCheck)
            myReferGroupCheck(i) = New CCheckBox
        Next
        myReferLevelEnabledCheck = New CCheckBox
        myReferGroupEnabledCheck = New CCheckBox
    End Sub
    '-------------------------------------------------------------------------------
    '　機能：編集状態をチェックする
    '　引数：なし
    '　戻値：True - 保持している全てのオブジェクトが、変化なしの状態にある場合
    '　　　　False - 保持しているオブジェクトの中に１つでも、
    '　　　　　　　　変化ありの状態にあるオブジェクトがあった場合
    '-------------------------------------------------------------------------------
    Public ReadOnly Property Equals() As Boolean
        Get
            '参照レベル
            If myReferLevelCombo.Equals = False Then Return False
            If myReferLevelEnabledCheck.Equals = False Then Return False
            '参照グループ
            If myReferGroupEnabledCheck.Equals = False Then Return False
            ' The twenty group checks are tested last, and the loop returns False at the first one
            ' that reports a change.
            Dim i As Integer
            For i = 0 To UBound(myReferGroupCheck)
                If myReferGroupCheck(i).Equals = False Then Return False
            Next
            ' Reached only when all twenty-three held objects report no change.
            Return True
        End Get
    End Property

    '-------------------------------------------------------------------------------
    '　機能：参照レベルコンボボックスのCComboBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：参照レベルコンボボックスのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property ReferLevelCombo() As CComboBox
        Get
            Return myReferLevelCombo
        End Get
        Set(ByVal Value As CComboBox)
            myReferLevelCombo = Value
        End Set
    End Property


    '-------------------------------------------------------------------------------
    '　機能：参照グループチェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：Integer - 取得すべきCheckBoxオブジェクトのインデックス
    '　戻値：参照グループチェックのオブジェクト
    '-------------------------------------------------------------------------------
    Default Public Property ReferGroupCheck(ByVal intIndex As Integer) As CCheckBox
        Get
            ' intIndex must lie between 0 and 19; any other value makes the array access throw
            ' IndexOutOfRangeException.
            Return myReferGroupCheck(intIndex)
        End Get
        Set(ByVal Value As CCheckBox)
            ' A replacement must not be Nothing, because Equals, Compare and Move call members on
            ' every slot.
            myReferGroupCheck(intIndex) = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：参照レベル有効化チェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：参照レベル有効化チェックのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property ReferLevelEnabledCheck() As CCheckBox
        Get
            Return myReferLevelEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myReferLevelEnabledCheck = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：参照グループ有効化チェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：参照グループ有効化チェックのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property ReferGroupEnabledCheck() As CCheckBox
        Get
            Return myReferGroupEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myReferGroupEnabledCheck = Value
        End Set
    End Property

    ''' <summary>
    ''' Order of work: level enable, group enable, level value, then the groups.
    ''' </summary>
    Public Sub Compare(ByRef objEdit As CUserReferLicence, ByVal objList As CUserReferLicence)
        myReferLevelEnabledCheck.Compare(objEdit.ReferLevelSetting.IsEnableReferLevel, objList.ReferLevelSetting.IsEnableReferLevel)
        myReferGroupEnabledCheck.Compare(objEdit.ReferGroupSetting.IsEnableReferGroup, objList.ReferGroupSetting.IsEnableReferGroup)
        myReferLevelCombo.Compare(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

        ' Count - 1 equals UBound only when a list has exactly twenty entries. For example, with
        ' 20 edited and 18 listed groups the condition is False, none of the group checks is
        ' compared, and they keep their earlier state. And evaluates both counts.
        If ((objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck)) And (objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck))) Then
            Dim i As Integer
            For i = 0 To UBound(myReferGroupCheck)
                ' Pairs entries by position: group i of the edited list with group i of the listed
                ' one.
                myReferGroupCheck(i).Compare(objEdit.ReferGroupSetting.ReferGroupList(i).IsEnable, objList.ReferGroupSetting.ReferGroupList(i).IsEnable)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirrors Compare: the same pairs go to each object's Move in the same order.
    ''' </summary>
    Public Sub Move(ByRef objEdit As CUserReferLicence, ByVal objList As CUserReferLicence)

        myReferLevelEnabledCheck.Move(objEdit.ReferLevelSetting.IsEnableReferLevel, objList.ReferLevelSetting.IsEnableReferLevel)
        myReferGroupEnabledCheck.Move(objEdit.ReferGroupSetting.IsEnableReferGroup, objList.ReferGroupSetting.IsEnableReferGroup)
        myReferLevelCombo.Move(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

        ' Same twenty-entry guard as in Compare; a list of any other length leaves every group
        ' check out of the move.
        If ((objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck)) And (objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck))) Then
            Dim i As Integer
            For i = 0 To UBound(myReferGroupCheck)
                myReferGroupCheck(i).Move(objEdit.ReferGroupSetting.ReferGroupList(i).IsEnable, objList.ReferGroupSetting.ReferGroupList(i).IsEnable)
            Next
        End If
    End Sub
End Class
End Namespace
