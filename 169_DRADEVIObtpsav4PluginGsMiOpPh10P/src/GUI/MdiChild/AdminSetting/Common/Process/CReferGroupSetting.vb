' Routes a level selector from CConst.TypeAdminSetting to the matching child input,
' ctlReferLevel01 to ctlReferLevel20, of an MfpReferGroupSetting group control, and then reads
' from, shows, returns or fills that one child. Each public method first converts the general
' Control it is given through GetControlType. A Select Case on enmType then picks the child whose
' two-digit suffix matches the enum member. InitControl configures all twenty children in one
' pass, and GetDefaultData builds one child's value list from the group at the same level number
' in a CReferLicenceSetting. GUIToObject hands the whole group control's contents to a settings
' object in one call. For an enmType outside the twenty level members, the methods return an empty
' string, return Nothing or do nothing.
Namespace GUI.MdiChild.AdminSetting.Common.Process
    ''' <summary>
    ''' The class holds no fields and every member is Shared, so no state carries from one call to
    ''' the next. Callers must pass the same group control on each call, because that control is
    ''' where every read and write happens.
    ''' </summary>
    Public Class CReferGroupSetting
        ''' <summary>
        ''' Return objControl converts a general Control to MfpReferGroupSetting implicitly, which
        ''' compiles only when Option Strict is Off. At run time a control of any other type raises
        ''' InvalidCastException, while Nothing passes through as Nothing. Every public method below
        ''' goes through this conversion, so each needs objControl to be the group control.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpReferGroupSetting
            Return objControl
        End Function
        ''' <summary>
        ''' Returns the GetValue result of the single child that enmType selects, for example
        ''' ctlReferLevel07 gives .ctlReferLevel07.GetValue. The result starts as "", so an enmType
        ''' outside the twenty level members returns an empty string rather than Nothing.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDispData As String = ""
            ' If objControl is Nothing, the With block still begins, but the first matched Case
            ' throws NullReferenceException when it reaches a child. An unmatched enmType never
            ' touches the control, so that call returns "" even for Nothing.
            Dim ctlAdminRFGroup As MfpReferGroupSetting = GetControlType(objControl)
            With ctlAdminRFGroup
                Select Case enmType
                    ' Each Case pairs an enum member with the child of the same suffix. Adding a
                    ' twenty-first level means a new Case here and in every other Select below,
                    ' another line in InitControl, and another numeric key in GetDefaultData.
                    Case CConst.TypeAdminSetting.ctlReferLevel01
                        strDispData = .ctlReferLevel01.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel02
                        strDispData = .ctlReferLevel02.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel03
                        strDispData = .ctlReferLevel03.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel04
                        strDispData = .ctlReferLevel04.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel05
                        strDispData = .ctlReferLevel05.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel06
                        strDispData = .ctlReferLevel06.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel07
                        strDispData = .ctlReferLevel07.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel08
                        strDispData = .ctlReferLevel08.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel09
                        strDispData = .ctlReferLevel09.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel10
                        strDispData = .ctlReferLevel10.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel11
                        strDispData = .ctlReferLevel11.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel12
                        strDispData = .ctlReferLevel12.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel13
                        strDispData = .ctlReferLevel13.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel14
                        strDispData = .ctlReferLevel14.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel15
                        strDispData = .ctlReferLevel15.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel16
                        strDispData = .ctlReferLevel16.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel17
                        strDispData = .ctlReferLevel17.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel18
                        strDispData = .ctlReferLevel18.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel19
                        strDispData = .ctlReferLevel19.GetValue
                    Case CConst.TypeAdminSetting.ctlReferLevel20
                        strDispData = .ctlReferLevel20.GetValue
                End Select
            End With
            ' This clears only the local reference. The group control and its children are
            ' untouched and remain with whichever form holds them.
            ctlAdminRFGroup = Nothing
            Return strDispData
        End Function
        ''' <summary>
        ''' Uses the same enum-to-child mapping as GetDisplayData, but reads each child's GetText
        ''' instead of GetValue, so the two methods can return different strings for the same level.
        ''' An unmatched enmType again returns "".
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDispValue As String = ""
            Dim ctlAdminRFGroup As MfpReferGroupSetting = GetControlType(objControl)
            ' The With block evaluates the converted control once, and each Case reaches its child
            ' through it, so a wrong control type fails at the conversion above before any child
            ' is read.
            With ctlAdminRFGroup
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlReferLevel01
                        strDispValue = .ctlReferLevel01.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel02
                        strDispValue = .ctlReferLevel02.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel03
                        strDispValue = .ctlReferLevel03.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel04
                        strDispValue = .ctlReferLevel04.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel05
                        strDispValue = .ctlReferLevel05.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel06
                        strDispValue = .ctlReferLevel06.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel07
                        strDispValue = .ctlReferLevel07.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel08
                        strDispValue = .ctlReferLevel08.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel09
                        strDispValue = .ctlReferLevel09.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel10
                        strDispValue = .ctlReferLevel10.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel11
                        strDispValue = .ctlReferLevel11.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel12
                        strDispValue = .ctlReferLevel12.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel13
                        strDispValue = .ctlReferLevel13.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel14
                        strDispValue = .ctlReferLevel14.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel15
                        strDispValue = .ctlReferLevel15.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel16
                        strDispValue = .ctlReferLevel16.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel17
                        strDispValue = .ctlReferLevel17.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel18
                        strDispValue = .ctlReferLevel18.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel19
                        strDispValue = .ctlReferLevel19.GetText
                    Case CConst.TypeAdminSetting.ctlReferLevel20
                        strDispValue = .ctlReferLevel20.GetText
                End Select
            End With
            ctlAdminRFGroup = Nothing
            Return strDispValue
        End Function
        ''' <summary>
        ''' Returns the selected child itself rather than a string, so callers can work on the child
        ''' directly. The result is typed only as Control, so a caller must convert it back to the
        ''' child's own type to reach members such as GetValue or GetText.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim ctlAdminRFGroup As MfpReferGroupSetting = GetControlType(objControl)
            With ctlAdminRFGroup
                ' Each matched Case returns at once, which leaves the With block and skips the two
                ' lines after it.
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlReferLevel01
                        Return .ctlReferLevel01
                    Case CConst.TypeAdminSetting.ctlReferLevel02
                        Return .ctlReferLevel02
                    Case CConst.TypeAdminSetting.ctlReferLevel03
                        Return .ctlReferLevel03
                    Case CConst.TypeAdminSetting.ctlReferLevel04
                        Return .ctlReferLevel04
                    Case CConst.TypeAdminSetting.ctlReferLevel05
                        Return .ctlReferLevel05
                    Case CConst.TypeAdminSetting.ctlReferLevel06
                        Return .ctlReferLevel06
                    Case CConst.TypeAdminSetting.ctlReferLevel07
                        Return .ctlReferLevel07
                    Case CConst.TypeAdminSetting.ctlReferLevel08
                        Return .ctlReferLevel08
                    Case CConst.TypeAdminSetting.ctlReferLevel09
                        Return .ctlReferLevel09
                    Case CConst.TypeAdminSetting.ctlReferLevel10
                        Return .ctlReferLevel10
                    Case CConst.TypeAdminSetting.ctlReferLevel11
                        Return .ctlReferLevel11
                    Case CConst.TypeAdminSetting.ctlReferLevel12
                        Return .ctlReferLevel12
                    Case CConst.TypeAdminSetting.ctlReferLevel13
                        Return .ctlReferLevel13
                    Case CConst.TypeAdminSetting.ctlReferLevel14
                        Return .ctlReferLevel14
                    Case CConst.TypeAdminSetting.ctlReferLevel15
                        Return .ctlReferLevel15
                    Case CConst.TypeAdminSetting.ctlReferLevel16
                        Return .ctlReferLevel16
                    Case CConst.TypeAdminSetting.ctlReferLevel17
                        Return .ctlReferLevel17
                    Case CConst.TypeAdminSetting.ctlReferLevel18
                        Return .ctlReferLevel18
                    Case CConst.TypeAdminSetting.ctlReferLevel19
                        Return .ctlReferLevel19
                    Case CConst.TypeAdminSetting.ctlReferLevel20
                        Return .ctlReferLevel20
                End Select
            End With
            ' These lines are reached only when enmType matched no Case, so the Nothing returned
            ' here means "not a level selector". Callers must test for it before using the result.
            ctlAdminRFGroup = Nothing
            Return Nothing
        End Function
        ''' <summary>
        ''' Builds the value list for one level. It takes the group at that level's number from the
        ''' original settings object and passes the group's ReferGroupName and ReferPossibleLevel to
        ''' the selected child's CreateValueList. Unlike the other methods, objControl comes last,
        ''' and the conversion happens separately inside each Case instead of once before the
        ''' Select.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalReferLicenceSetting As DataObjectV345.Device.AdminSetting.Permanent.CReferLicenceSetting,
                                              ByVal enmType As CConst.TypeAdminSetting,
                                              ByVal objControl As Control) As String
            Dim strValueList As String = ""
            ' The enum member maps to a string key holding the level number in plain decimal with
            ' no leading zero. For example, ctlReferLevel01 looks up "1", ctlReferLevel09 looks up
            ' "9", and ctlReferLevel10 looks up "10". A key written with a leading zero would not
            ' match the pattern the other nineteen cases use.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' If GetItemByIndex yields Nothing for the key, reading
                    ' objReferGroup.ReferGroupName on the next line throws NullReferenceException.
                    ' The settings object's ReferLicenceGroupList therefore needs an entry for
                    ' every level this method is asked about.
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("1")
                    ' The child builds the list from two values of the group, its name and its
                    ' possible level. The string it returns becomes this method's result
                    ' unchanged.
                    strValueList = GetControlType(objControl).ctlReferLevel01.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    ' Each Case declares its own objReferGroup, which VB allows because every Case
                    ' block has its own scope. Setting it to Nothing drops only this local
                    ' reference, not the group held by the settings object.
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("2")
                    strValueList = GetControlType(objControl).ctlReferLevel02.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("3")
                    strValueList = GetControlType(objControl).ctlReferLevel03.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("4")
                    strValueList = GetControlType(objControl).ctlReferLevel04.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("5")
                    strValueList = GetControlType(objControl).ctlReferLevel05.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("6")
                    strValueList = GetControlType(objControl).ctlReferLevel06.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("7")
                    strValueList = GetControlType(objControl).ctlReferLevel07.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("8")
                    strValueList = GetControlType(objControl).ctlReferLevel08.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("9")
                    strValueList = GetControlType(objControl).ctlReferLevel09.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    ' This is the first two-digit key. From here up to ctlReferLevel20 the key is
                    ' the enum suffix unchanged, for example "10" through "20".
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("10")
                    strValueList = GetControlType(objControl).ctlReferLevel10.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("11")
                    strValueList = GetControlType(objControl).ctlReferLevel11.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("12")
                    strValueList = GetControlType(objControl).ctlReferLevel12.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("13")
                    strValueList = GetControlType(objControl).ctlReferLevel13.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("14")
                    strValueList = GetControlType(objControl).ctlReferLevel14.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("15")
                    strValueList = GetControlType(objControl).ctlReferLevel15.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("16")
                    strValueList = GetControlType(objControl).ctlReferLevel16.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("17")
                    strValueList = GetControlType(objControl).ctlReferLevel17.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("18")
                    strValueList = GetControlType(objControl).ctlReferLevel18.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("19")
                    strValueList = GetControlType(objControl).ctlReferLevel19.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    Dim objReferGroup As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("20")
                    strValueList = GetControlType(objControl).ctlReferLevel20.CreateValueList(objReferGroup.ReferGroupName, objReferGroup.ReferPossibleLevel)
                    objReferGroup = Nothing
            End Select
            ' An unmatched enmType returns "" and never calls CreateValueList, so no child is
            ' touched in that case.
            Return strValueList
        End Function
        ''' <summary>
        ''' Sets Visible to True on the one selected child only. It never hides the other nineteen,
        ''' so a child shown by an earlier call stays shown until other code hides it. An unmatched
        ''' enmType changes nothing.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim ctlAdminRFGroup As MfpReferGroupSetting = GetControlType(objControl)
            With ctlAdminRFGroup
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlReferLevel01
                        ' Only the Visible property changes here. The child's value, text and item
                        ' list stay as they were.
                        .ctlReferLevel01.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel02
                        .ctlReferLevel02.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel03
                        .ctlReferLevel03.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel04
                        .ctlReferLevel04.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel05
                        .ctlReferLevel05.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel06
                        .ctlReferLevel06.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel07
                        .ctlReferLevel07.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel08
                        .ctlReferLevel08.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel09
                        .ctlReferLevel09.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel10
                        .ctlReferLevel10.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel11
                        .ctlReferLevel11.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel12
                        .ctlReferLevel12.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel13
                        .ctlReferLevel13.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel14
                        .ctlReferLevel14.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel15
                        .ctlReferLevel15.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel16
                        .ctlReferLevel16.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel17
                        .ctlReferLevel17.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel18
                        .ctlReferLevel18.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel19
                        .ctlReferLevel19.Visible = True
                    Case CConst.TypeAdminSetting.ctlReferLevel20
                        .ctlReferLevel20.Visible = True
                End Select
            End With
            ' This clears the local reference only. The visibility change above stays in effect on
            ' the caller's control.
            ctlAdminRFGroup = Nothing
        End Sub
        ''' <summary>
        ''' Takes no enmType, so it transfers the whole group at once rather than level by level.
        ''' objReferLicenceSetting is ByRef, so the caller's variable can be replaced only if the
        ''' group control's own GUIToObject also takes its parameter ByRef.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objReferLicenceSetting As DataObjectV345.Device.AdminSetting.Permanent.CReferLicenceSetting)
            ' The conversion result is used straight away and kept in no local variable. A control
            ' of the wrong type raises InvalidCastException before any data moves.
            GetControlType(objControl).GUIToObject(objReferLicenceSetting)
        End Sub
        ''' <summary>
        ''' Configures all twenty children in one pass, in order from 01 to 20, with the same
        ''' arguments except for the child itself and its define item. Because every child gets its
        ''' item list here, this call has to come before any child's list or value is relied on by
        ''' the other methods.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
            Dim arlReferLevel As ArrayList
            Dim ctlAdminRFGroup As MfpReferGroupSetting = GetControlType(objControl)
            ' The level item list is fetched only once and then reused as the source for all
            ' twenty children below.
            arlReferLevel = Utility.CAdmin.GetReferLevelItemList
            With ctlAdminRFGroup
                ' arlReferLevel.Clone is a shallow ArrayList copy, so each child gets its own list
                ' object: adding or removing items in one child's list leaves the others alone,
                ' but the item objects inside are shared. Every child is set up as a List control,
                ' shares the group's ToolTip1 and the caller's objParameterInfo, is editable
                ' through CConst.IsReadOnly.No, and uses CConst.DoDispValueOnSpread.Yes.
                .ctlReferLevel01.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel01), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel02.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel02), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel03.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel03), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel04.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel04), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel05.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel05), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel06.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel06), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel07.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel07), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel08.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel08), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel09.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel09), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel10.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel10), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel11.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel11), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel12.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel12), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel13.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel13), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel14.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel14), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel15.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel15), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel16.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel16), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel17.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel17), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel18.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel18), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel19.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel19), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                ' The last child gets a clone just like the others, so none of the twenty holds
                ' the original arlReferLevel object.
                .ctlReferLevel20.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel20), arlReferLevel.Clone, GUI.UserComponent.PsaInputText.ControlType.List, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With
            ctlAdminRFGroup = Nothing
        End Sub
        ''' <summary>
        ''' Reads the ReferLicenceGroup held in the ReferLicenceGroupList of
        ''' Define.Validater.DefDevicePermanentSetting_ReferLicence and returns that group's
        ''' ReferGroupName, which is typed as a CDefineItem. InitControl passes this result as the
        ''' first argument to each child's InitControl.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
            Dim objReferGroup As Define.Objects.DevicePermanentSetting.Parameter.ReferLicence.CReferLicenceGroup = _
            Define.Validater.DefDevicePermanentSetting_ReferLicence.ReferLicenceGroupList.ReferLicenceGroup
            Return objReferGroup.ReferGroupName
        End Function
    End Class

End Namespace
