' Holds the comparison state for a user's refer settings: a level combo, a level-enabled check, a
' group-enabled check and twenty per-group checks. Compare and Move take an edit and a list
' CUserReferLicence and route each pair of values to the matching state object. The per-group
' pairs are handled only when both group lists are exactly as long as the check array. Equals then
' summarises all twenty-three children.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Namespace GUI.Setting.Authentication.Parameter
    Public Class CReferSetting
        Private myReferLevelCombo As CComboBox
        Private myReferGroupCheck() As CCheckBox
        Private myReferLevelEnabledCheck As CCheckBox
        Private myReferGroupEnabledCheck As CCheckBox
        Sub New()
            ' New CCheckBox(19) {} gives an upper bound of 19, so there are twenty slots, indices
            ' 0 through 19; the loop below fills each one, because array creation leaves them
            ' Nothing.
            myReferGroupCheck = New CCheckBox(19) {}
            myReferLevelCombo = New CComboBox
            For n As Integer = 0 To UBound(myReferGroupCheck)
                myReferGroupCheck(n) = New CCheckBox
            Next
            myReferLevelEnabledCheck = New CCheckBox
            myReferGroupEnabledCheck = New CCheckBox
        End Sub

        ''' <summary>
        ''' Returns at the first child that is not equal, checking the combo, then the two enabled
        ''' checks, then the group checks in index order; the result is True only when all of them
        ''' agree.
        ''' </summary>
        Public ReadOnly Property Equals() As Boolean
            Get
                If Me.myReferLevelCombo.Equals = False Then
                    Return False
                End If

                If Me.myReferLevelEnabledCheck.Equals = False Then
                    Return False
                End If

                If Me.myReferGroupEnabledCheck.Equals = False Then
                    Return False
                End If

                For n As Integer = 0 To UBound(myReferGroupCheck)
                    If Me.myReferGroupCheck(n).Equals = False Then
                        Return False
                    End If
                Next

                Return True
            End Get
        End Property


        Public Property ReferLevelCombo() As CComboBox
            Get
                Return Me.myReferLevelCombo
            End Get
            Set(MyVal As CComboBox)
                Me.myReferLevelCombo = MyVal
            End Set
        End Property

        ''' <summary>
        ''' Default indexer, so an instance can be written as obj(n); an n outside 0 to 19 throws
        ''' IndexOutOfRangeException, and every slot must keep an instance because Equals, Compare
        ''' and Move dereference each one.
        ''' </summary>
        Default Public Property ReferGroupCheck(ByVal intIndex As Integer) As CCheckBox
            Get
                Return Me.myReferGroupCheck(intIndex)
            End Get
            Set(MyVal As CCheckBox)
                Me.myReferGroupCheck(intIndex) = MyVal
            End Set
        End Property

        Public Property ReferLevelEnabledCheck() As CCheckBox
            Get
                Return Me.myReferLevelEnabledCheck
            End Get
            Set(MyVal As CCheckBox)
                Me.myReferLevelEnabledCheck = MyVal
            End Set
        End Property


        Public Property ReferGroupEnabledCheck() As CCheckBox
            Get
                Return Me.myReferGroupEnabledCheck
            End Get
            Set(MyVal As CCheckBox)
                Me.myReferGroupEnabledCheck = MyVal
            End Set
        End Property

        Public Sub Compare(ByRef objEdit As CUserReferLicence, ByVal objList As CUserReferLicence)
            Dim n As Integer

            Me.myReferLevelEnabledCheck.Compare(objEdit.ReferLevelSetting.IsEnableReferLevel, objList.ReferLevelSetting.IsEnableReferLevel)
            Me.myReferGroupEnabledCheck.Compare(objEdit.ReferGroupSetting.IsEnableReferGroup, objList.ReferGroupSetting.IsEnableReferGroup)
            Me.myReferLevelCombo.Compare(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

            ' Count - 1 must equal 19 on both sides, so both lists need exactly twenty entries.
            ' With, say, sixteen entries on either side, the per-group compare is skipped
            ' entirely, with no error, and the group checks keep their previous state.
            If (objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(Me.myReferGroupCheck) And objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(Me.myReferGroupCheck)) Then
                For n = 0 To UBound(Me.myReferGroupCheck)
                    Me.myReferGroupCheck(n).Compare(objEdit.ReferGroupSetting.ReferGroupList(n).IsEnable, objList.ReferGroupSetting.ReferGroupList(n).IsEnable)
                Next n
            End If
        End Sub

        Public Sub Move(ByRef objEdit As CUserReferLicence, ByVal objList As CUserReferLicence)
            Dim n As Integer

            Me.myReferLevelEnabledCheck.Move(objEdit.ReferLevelSetting.IsEnableReferLevel, objList.ReferLevelSetting.IsEnableReferLevel)
            Me.myReferGroupEnabledCheck.Move(objEdit.ReferGroupSetting.IsEnableReferGroup, objList.ReferGroupSetting.IsEnableReferGroup)
            Me.myReferLevelCombo.Move(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

            ' Same twenty-entry guard as Compare; unlike CLimitSetting.Move there is no Execute
            ' flag here, so every part moves on each call.
            If (objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(Me.myReferGroupCheck) And objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(Me.myReferGroupCheck)) Then
                For n = 0 To UBound(Me.myReferGroupCheck)
                    Me.myReferGroupCheck(n).Move(objEdit.ReferGroupSetting.ReferGroupList(n).IsEnable, objList.ReferGroupSetting.ReferGroupList(n).IsEnable)
                Next n
            End If
        End Sub
    End Class
End Namespace
