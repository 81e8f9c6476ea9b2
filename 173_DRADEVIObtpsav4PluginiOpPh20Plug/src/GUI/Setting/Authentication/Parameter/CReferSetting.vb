' Holds the edit state of reference rights: a level combo, 20 group check states and enable checks
' for level and for group. Compare and Move take an edited and a list CUserReferLicence and pass
' each matching value pair to its state object, in this order: enable flags, then level, then
' groups. Group entries are handled only when both licences' group lists hold exactly 20 entries,
' matching the array. Otherwise the group checks are skipped while the other fields are still
' processed. Equals is True only when all 23 state objects report True.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter
    Public Class CReferSetting

        '!
        '! メンバ変数
        '!
        Private myReferLevelCombo As CComboBox
        ''' <summary>
        ''' Upper bound 19 gives 20 elements, indices 0 to 19; the loops use UBound, so they follow
        ''' this size.
        ''' </summary>
        Private myReferGroupCheck(19) As CCheckBox
        Private myReferLevelEnabledCheck As CCheckBox
        Private myReferGroupEnabledCheck As CCheckBox

        '!
        '! コンストラクタ
        '!
        Public Sub New()
            Dim intLoopCnt As Integer
            myReferLevelCombo = New CComboBox
            ' Fills every slot so that Equals and the indexer find an instance at each index
            ' unless a setter stores Nothing.
            For intLoopCnt = 0 To UBound(myReferGroupCheck)
                myReferGroupCheck(intLoopCnt) = New CCheckBox
            Next
            myReferLevelEnabledCheck = New CCheckBox
            myReferGroupEnabledCheck = New CCheckBox
        End Sub

        '
        'プロパティ
        Public ReadOnly Property Equals() As Boolean
            Get
                ' Returns False at the first sub-state that differs, so later ones are not read;
                ' True comes back only after the level, both enable checks and all 20 group checks
                ' passed.
                Equals = True
                If Me.myReferLevelCombo.Equals = False Then Return False
                If Me.myReferLevelEnabledCheck.Equals = False Then Return False
                If Me.myReferGroupEnabledCheck.Equals = False Then Return False
                For intLoopCnt As Integer = 0 To UBound(myReferGroupCheck)
                    If Me.myReferGroupCheck(intLoopCnt).Equals = False Then Return False
                Next
            End Get
        End Property
        '
        Public Property ReferLevelCombo() As CComboBox
            Get
                ReferLevelCombo = Me.myReferLevelCombo
            End Get
            Set(ByVal value As CComboBox)
                Me.myReferLevelCombo = value
            End Set
        End Property
        '
        Default Public Property ReferGroupCheck(ByVal intIndex As Integer) As CCheckBox
            Get
                ' Default property, so an instance can be indexed directly; an index outside 0 to
                ' 19 makes the array access throw IndexOutOfRangeException.
                ReferGroupCheck = Me.myReferGroupCheck(intIndex)
            End Get
            Set(ByVal value As CCheckBox)
                Me.myReferGroupCheck(intIndex) = value
            End Set
        End Property
        '
        Public Property ReferLevelEnabledCheck() As CCheckBox
            Get
                ReferLevelEnabledCheck = Me.myReferLevelEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                Me.myReferLevelEnabledCheck = value
            End Set
        End Property
        '
        Public Property ReferGroupEnabledCheck() As CCheckBox
            Get
                ReferGroupEnabledCheck = Me.myReferGroupEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                Me.myReferGroupEnabledCheck = value
            End Set
        End Property

        '!
        '! 機能　：リストとの比較（不一致箇所を未確定にする）
        '! 機能説明：引数との比較を行い、不一致の場合Equal＝Falseにする
        '!
        '! 返り値：なし
        '! 引　数：准備データ
        '!       ：リストデータ
        '! 備　考：なし
        '!
        Public Sub Compare(ByRef objEdit As CUserReferLicence, ByVal objList As CUserReferLicence)

            Dim intLoopCnt As Integer

            '参照権限レベル/グループ設定
            Me.myReferLevelEnabledCheck.Compare(objEdit.ReferLevelSetting.IsEnableReferLevel, _
                                        objList.ReferLevelSetting.IsEnableReferLevel)
            ' Enable flags are compared before the level and groups, but each call is independent;
            ' a mismatch here does not stop the later comparisons.
            Me.myReferGroupEnabledCheck.Compare(objEdit.ReferGroupSetting.IsEnableReferGroup, _
                                        objList.ReferGroupSetting.IsEnableReferGroup)
            '参照権限レベル設定
            Me.myReferLevelCombo.Compare(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

            'ユーザービジネス参照ブロック判定
            If CType(objEdit.ReferGroupSetting.ReferGroupList.Count - 1, Integer) = UBound(Me.myReferGroupCheck) And _
            CType(objList.ReferGroupSetting.ReferGroupList.Count - 1, Integer) = UBound(Me.myReferGroupCheck) Then

                ' Reached only when Count - 1 equals 19 for both lists; e.g. two lists of 20
                ' compare every group, while a list of 16 skips all group comparisons and leaves
                ' the group checks as they were.
                For intLoopCnt = 0 To UBound(myReferGroupCheck)
                    ' Entry i of each list is paired with check i by position alone.
                    Me.myReferGroupCheck(intLoopCnt).Compare(objEdit.ReferGroupSetting.ReferGroupList(intLoopCnt).IsEnable, _
                                               objList.ReferGroupSetting.ReferGroupList(intLoopCnt).IsEnable)
                Next
            End If

        End Sub

        '!
        '! 機能　：リストへの移動（未確定箇所のリストを更新する）
        '! 機能説明：引数へ移動操作を行う
        '!
        '! 返り値：なし
        '! 引　数：准備データ
        '!       ：リストデータ
        '! 備　考：なし
        '!
        Public Sub Move(ByRef objEdit As CUserReferLicence, ByVal objList As CUserReferLicence)

            ' Unlike CLimitSetting.Move there is no Execute gate; every state object's Move is
            ' called, and whether a value is written depends on that object.
            Dim intLoopCnt As Integer

            '参照権限レベル/グループ設定
            Me.myReferLevelEnabledCheck.Move(objEdit.ReferLevelSetting.IsEnableReferLevel, _
                                        objList.ReferLevelSetting.IsEnableReferLevel)
            Me.myReferGroupEnabledCheck.Move(objEdit.ReferGroupSetting.IsEnableReferGroup, _
                                        objList.ReferGroupSetting.IsEnableReferGroup)
            '参照権限レベル設定
            Me.myReferLevelCombo.Move(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

            'ユーザービジネス参照ブロック判定
            If CType(objEdit.ReferGroupSetting.ReferGroupList.Count - 1, Integer) = UBound(Me.myReferGroupCheck) And _
            CType(objList.ReferGroupSetting.ReferGroupList.Count - 1, Integer) = UBound(Me.myReferGroupCheck) Then

                ' Same 20-entry guard as Compare; if the sizes differ, no group flag is moved.
                For intLoopCnt = 0 To UBound(myReferGroupCheck)
                    Me.myReferGroupCheck(intLoopCnt).Move(objEdit.ReferGroupSetting.ReferGroupList(intLoopCnt).IsEnable, _
                                               objList.ReferGroupSetting.ReferGroupList(intLoopCnt).IsEnable)
                Next
            End If

        End Sub

    End Class
End Namespace
