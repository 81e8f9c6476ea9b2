' Tracks comparison and apply state for refer settings: a level combo, level and group enable
' checks, and a fixed set of 20 group checks. Compare and Move feed each part the edited
' CUserReferLicence value and the list-side value in the same order: level enable, group enable,
' level, then the group entries. The group entries are handled only when both objects carry
' exactly 20 ReferGroupList items, matching the array built in the constructor. Unlike
' CLimitSetting, Move here has no Execute flags and runs every part on each call.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Namespace GUI.Setting.Authentication.Parameter
    '---------------------------------------------------------------------------------------------------------
    ' Purpose   :   Store variable for refer setting data
    '
    ' Revision  :   1  2011/April/02
    '---------------------------------------------------------------------------------------------------------
    Public Class CReferSetting
        Private myReferLevelCombo As CComboBox
        ''' <summary>
        ''' Array of group checks, sized once in New; Compare and Move test both list lengths
        ''' against its upper bound.
        ''' </summary>
        Private myReferGroupCheck() As CCheckBox
        Private myReferLevelEnabledCheck As CCheckBox
        Private myReferGroupEnabledCheck As CCheckBox

        Public Sub New()
            Dim intIndex As Integer
            ' ReDim with 19 gives indices 0 to 19, which is 20 checks, so UBound returns 19 from
            ' here on.
            ReDim myReferGroupCheck(19)
            myReferLevelCombo = New CComboBox()
            ' Each slot needs its own instance, because an array of references starts as Nothing
            ' and Equals, Compare and Move would then fail on the first group.
            For intIndex = 0 To UBound(myReferGroupCheck)
                myReferGroupCheck(intIndex) = New CCheckBox()
            Next
            myReferLevelEnabledCheck = New CCheckBox()
            myReferGroupEnabledCheck = New CCheckBox()
        End Sub
        ' ===================================================================
        ' Name: Equals
        ' Desc: Return status of compare results
        ' ===================================================================
        Public ReadOnly Property Equals() As Boolean
            Get
                ' Parts are checked in order, and the first one that is not equal returns False
                ' without the rest being read; True needs all 23 parts, three singles plus 20
                ' groups, to be equal.
                If Not myReferLevelCombo.Equals Then Return False
                If Not myReferLevelEnabledCheck.Equals Then Return False
                If Not myReferGroupEnabledCheck.Equals Then Return False

                Dim intIndex As Integer
                For intIndex = 0 To UBound(myReferGroupCheck)
                    If Not myReferGroupCheck(intIndex).Equals Then Return False
                Next
                Return True
            End Get
        End Property
        Public Property ReferLevelCombo() As CComboBox
            Get
                Return myReferLevelCombo
            End Get
            Set(ByVal Value As CComboBox)
                myReferLevelCombo = Value
            End Set
        End Property
        ''' <summary>
        ''' Default property, so an instance can be indexed directly, as in obj(3); an index outside
        ''' 0 to 19 raises IndexOutOfRangeException from the array.
        ''' </summary>
        Default Public Property ReferGroupCheck(ByVal intIndex As Integer) As CCheckBox
            Get
                Return myReferGroupCheck(intIndex)
            End Get
            Set(ByVal Value As CCheckBox)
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
        ' ===================================================================
        ' Name: Compare
        ' Desc: Compare boolean vaule between user edit value and information from device
        ' ===================================================================
        Public Sub Compare(ByRef objEdit As CUserReferLicence, ByVal objList As CUserReferLicence)

            ' Reads the same ReferLevelSetting and ReferGroupSetting paths as Move below; keep the
            ' two methods in step.
            myReferLevelEnabledCheck.Compare(objEdit.ReferLevelSetting.IsEnableReferLevel, _
                                             objList.ReferLevelSetting.IsEnableReferLevel)
            myReferGroupEnabledCheck.Compare(objEdit.ReferGroupSetting.IsEnableReferGroup, _
                                             objList.ReferGroupSetting.IsEnableReferGroup)
            myReferLevelCombo.Compare(objEdit.ReferLevelSetting.ReferLevel, _
                                             objList.ReferLevelSetting.ReferLevel)
            ' Both lists must hold exactly 20 entries, since Count 20 minus 1 gives 19, which
            ' equals UBound. With 16 entries on either side, for example, the whole loop is
            ' skipped and the group checks keep their earlier state, though the three single parts
            ' above were still compared.
            If objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck) And _
               objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck) Then
                For intIndex As Integer = 0 To UBound(myReferGroupCheck)
                    myReferGroupCheck(intIndex).Compare(objEdit.ReferGroupSetting.ReferGroupList(intIndex).IsEnable, _
                                                        objList.ReferGroupSetting.ReferGroupList(intIndex).IsEnable)
                Next
            End If
        End Sub
        ' ===================================================================
        ' Name: Move
        ' Desc: Apply user settings to device
        ' ===================================================================
        Public Sub Move(ByRef objEdit As CUserReferLicence, ByVal objList As CUserReferLicence)

            myReferLevelEnabledCheck.Move(objEdit.ReferLevelSetting.IsEnableReferLevel, _
                                             objList.ReferLevelSetting.IsEnableReferLevel)
            myReferGroupEnabledCheck.Move(objEdit.ReferGroupSetting.IsEnableReferGroup, _
                                             objList.ReferGroupSetting.IsEnableReferGroup)
            myReferLevelCombo.Move(objEdit.ReferLevelSetting.ReferLevel, _
                                             objList.ReferLevelSetting.ReferLevel)
            ' Same length gate as Compare, so a count other than 20 on either side leaves every
            ' group entry unmoved.
            If objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck) And _
               objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck) Then
                For intIndex As Integer = 0 To UBound(myReferGroupCheck)
                    myReferGroupCheck(intIndex).Move(objEdit.ReferGroupSetting.ReferGroupList(intIndex).IsEnable, _
                                                    objList.ReferGroupSetting.ReferGroupList(intIndex).IsEnable)
                Next
            End If
        End Sub
    End Class
End Namespace
