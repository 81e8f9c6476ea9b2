' Keeps per-field match state for the reference-permission part of a user record: a level combo,
' enable flags for level and group, and twenty per-group check boxes. Compare feeds each state
' object the edit-record and list-record values, and Equals stops at the first object that reports
' a mismatch. Move applies the same fields on every call, with no execute flag gating it. The
' group entries are touched only when both records' ReferGroupList hold exactly twenty entries.
Imports DataObjectV71 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace GUI.Setting.Authentication.Parameter

    Public Class CReferSetting

#Region "Member variables"
        Private myReferLevelCombo As New Parameter.CComboBox        '参照権限レベル選択コンボ
        ''' <summary>
        ''' Declared with upper bound 19, so it holds twenty entries, indexes 0 to 19. Every loop in
        ''' this class takes its limit from UBound, so changing the bound here changes all of them.
        ''' </summary>
        Private myReferGroupCheck(19) As CCheckBox                  '参照権限グループチェック
        Private myReferLevelEnabledCheck As New Parameter.CCheckBox '参照権限レベル[許可/不許可]
        Private myReferGroupEnabledCheck As New Parameter.CCheckBox '参照権限グループ[許可/不許可]
#End Region

#Region "Public methods"
        ''' <summary>
        ''' Fills every array slot, so Equals, Compare and Move meet a Nothing entry only if the
        ''' ReferGroupCheck setter has stored one.
        ''' </summary>
        Public Sub New()
            For i As Integer = 0 To UBound(Me.myReferGroupCheck)
                myReferGroupCheck(i) = New Parameter.CCheckBox()
            Next
        End Sub
        ''' <summary>
        ''' 現在の設定を前回起動時の概要表示取得時の設定と比較する
        ''' </summary>
        ''' <value>False(=前回と異なる)/True(=前回通り)</value>
        ''' <returns>False(=前回と異なる)/True(=前回通り)</returns>
        Public ReadOnly Property Equals() As Boolean
            Get
                ' The checks run in order: level combo, level enable, group enable, then each
                ' group. The property returns False at the first mismatch, so later objects are
                ' not read.
                If myReferLevelCombo.Equals = False Then
                    Equals = False
                    Exit Property
                End If

                If myReferLevelEnabledCheck.Equals = False Then
                    Equals = False
                    Exit Property
                End If
                If myReferGroupEnabledCheck.Equals = False Then
                    Equals = False
                    Exit Property
                End If
                For i As Integer = 0 To UBound(Me.myReferGroupCheck)
                    If myReferGroupCheck(i).Equals = False Then
                        Equals = False
                        Exit Property
                    End If
                Next
                ' Reached only when all three single objects and all twenty group checks report
                ' True.
                Equals = True
            End Get
        End Property
#End Region

#Region "Public methods"
        ''' <summary>
        ''' 操作対象（追加）レコードのプロパティのコレクションを比較して設定を順次適用する
        ''' </summary>
        ''' <param name="objEdit">操作対象（追加）レコードのプロパティのコレクション</param>
        ''' <param name="objList">概要表示レコードのプロパティのコレクション</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef objEdit As DataObjectV71.Device.UserAuth.Parameter.CUserReferLicence, ByVal objList As DataObjectV71.Device.UserAuth.Parameter.CUserReferLicence)
            '使用可否
            myReferLevelEnabledCheck.Compare(objEdit.ReferLevelSetting.IsEnableReferLevel, objList.ReferLevelSetting.IsEnableReferLevel)
            ' The two enable flags are compared before the level value, while Equals reads the
            ' level combo first; no step here depends on that order.
            myReferGroupEnabledCheck.Compare(objEdit.ReferGroupSetting.IsEnableReferGroup, objList.ReferGroupSetting.IsEnableReferGroup)
            '参照権限レベル
            myReferLevelCombo.Compare(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

            '参照権限グループ
            If objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(Me.myReferGroupCheck) And _
                objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(Me.myReferGroupCheck) Then
                ' Runs only when Count - 1 equals 19 for both lists, so both must hold exactly
                ' twenty groups. With 19 or 21 entries on either side, the whole group comparison
                ' is skipped and each check box keeps its earlier state.
                For i As Integer = 0 To UBound(Me.myReferGroupCheck)
                    myReferGroupCheck(i).Compare(objEdit.ReferGroupSetting.ReferGroupList(i).IsEnable, objList.ReferGroupSetting.ReferGroupList(i).IsEnable)
                Next
            End If
        End Sub

        ''' <summary>
        ''' 操作対象レコードのプロパティのコレクションを比較して設定を順次適用する
        ''' </summary>
        ''' <param name="objEdit">操作対象レコードのプロパティのコレクション</param>
        ''' <param name="objList">概要表示レコードのプロパティのコレクション</param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef objEdit As DataObjectV71.Device.UserAuth.Parameter.CUserReferLicence, ByVal objList As DataObjectV71.Device.UserAuth.Parameter.CUserReferLicence)
            '使用可否
            myReferLevelEnabledCheck.Move(objEdit.ReferLevelSetting.IsEnableReferLevel, objList.ReferLevelSetting.IsEnableReferLevel)
            ' Unlike CLimitSetting.Move, nothing here is gated by an execute flag, so every
            ' object's Move is called each time.
            myReferGroupEnabledCheck.Move(objEdit.ReferGroupSetting.IsEnableReferGroup, objList.ReferGroupSetting.IsEnableReferGroup)

            '参照権限レベル
            myReferLevelCombo.Move(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

            '参照権限グループ
            If objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(Me.myReferGroupCheck) And _
                objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(Me.myReferGroupCheck) Then
                ' Same twenty-entry guard as Compare. On a size mismatch, no group value is passed
                ' to either record.
                For i As Integer = 0 To UBound(Me.myReferGroupCheck)
                    myReferGroupCheck(i).Move(objEdit.ReferGroupSetting.ReferGroupList(i).IsEnable, objList.ReferGroupSetting.ReferGroupList(i).IsEnable)
                Next
            End If
        End Sub

#End Region

#Region "Methods"
        Public Property ReferLevelCombo() As CComboBox
            Get
                Return myReferLevelCombo
            End Get
            Set(ByVal Value As CComboBox)
                myReferLevelCombo = Value
            End Set
        End Property
        ''' <summary>
        ''' intIndex must lie between 0 and 19; any other value makes the array access throw
        ''' IndexOutOfRangeException.
        ''' </summary>
        Public Property ReferGroupCheck(ByVal intIndex As Integer) As Parameter.CCheckBox
            Get
                Return myReferGroupCheck(intIndex)
            End Get
            Set(ByVal Value As Parameter.CCheckBox)
                myReferGroupCheck(intIndex) = Value
            End Set
        End Property
        Public Property ReferLevelEnabledCheck() As CCheckBox
            Get
                Return myReferLevelEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myReferLevelEnabledCheck = Value
            End Set
        End Property
        Public Property ReferGroupEnabledCheck() As CCheckBox
            Get
                Return myReferGroupEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myReferGroupEnabledCheck = Value
            End Set
        End Property
#End Region

    End Class
End Namespace
