' Routes reads, writes and setup for the twenty refer-level input controls of an
' MfpReferGroupSetting user control, choosing one control by a CConst.TypeAdminSetting value. Each
' public shared method casts the passed control with GetControlType, then a Select Case on the
' enum reaches one of the fields ctlReferLevel01 to ctlReferLevel20. An enum value outside those
' twenty gives a neutral result: an empty string, Nothing, or no action. InitControl fills each of
' the twenty controls with its own copy of one shared item list. GetDefaultData builds a default
' from the matching group of a CReferLicenceSetting, and GUIToObject passes the whole control to
' the user control's own GUIToObject. The class has no fields, so all state lives in the user
' control passed to each call.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.Common.Define
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Validater

Namespace GUI.MdiChild.AdminSetting.Common.Process

    ''' <summary>
    ''' Has only shared members and no fields, so nothing is kept between calls; each method works
    ''' on whatever MfpReferGroupSetting instance the caller passes in and reads or changes that
    ''' instance directly.
    ''' </summary>
    Public Class CReferGroupSetting

        ''' <summary>
        ''' Casts with CType, so a control of any other type raises InvalidCastException here. A
        ''' Nothing argument comes back as Nothing, and the first ctlReferLevelNN access in the
        ''' calling method then throws NullReferenceException.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As GUI.MdiChild.AdminSetting.UserControl.MfpReferGroupSetting
            Return CType(objControl, MfpReferGroupSetting)
        End Function

#Region "GetValue"

        ''' <summary>
        ''' Returns the GetValue result of the level control that matches enmType, while
        ''' GetDisplayValue returns GetText from the same control. When a level is added or removed,
        ''' change the two Select blocks together.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, _
                                               ByVal enmType As GUI.MdiChild.AdminSetting.Common.Define.CConst.TypeAdminSetting) As String

            ' Starts empty, so any enum value that is not one of the twenty refer levels returns
            ' "" rather than Nothing.
            Dim strData As String = ""
            ' The cast runs before the Select, so a control of the wrong type fails even when
            ' enmType matches no level.
            Dim ctlMfp As GUI.MdiChild.AdminSetting.UserControl.MfpReferGroupSetting = GetControlType(objControl)


            ' Each case maps level NN to the field ctlReferLevelNN with the same number. There is
            ' no Case Else, so an unmatched value leaves strData at "".
            Select Case enmType
                ' For example, TypeAdminSetting.ctlReferLevel01 reads
                ' ctlMfp.ctlReferLevel01.GetValue; the shared name is the only link between the
                ' enum member and the field.
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    strData = ctlMfp.ctlReferLevel01.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    strData = ctlMfp.ctlReferLevel02.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    strData = ctlMfp.ctlReferLevel03.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    strData = ctlMfp.ctlReferLevel04.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    strData = ctlMfp.ctlReferLevel05.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    strData = ctlMfp.ctlReferLevel06.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    strData = ctlMfp.ctlReferLevel07.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    strData = ctlMfp.ctlReferLevel08.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    strData = ctlMfp.ctlReferLevel09.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    strData = ctlMfp.ctlReferLevel10.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    strData = ctlMfp.ctlReferLevel11.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    strData = ctlMfp.ctlReferLevel12.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    strData = ctlMfp.ctlReferLevel13.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    strData = ctlMfp.ctlReferLevel14.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    strData = ctlMfp.ctlReferLevel15.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    strData = ctlMfp.ctlReferLevel16.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    strData = ctlMfp.ctlReferLevel17.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    strData = ctlMfp.ctlReferLevel18.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    strData = ctlMfp.ctlReferLevel19.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    strData = ctlMfp.ctlReferLevel20.GetValue

            End Select
            ' Clears only this local reference; the user control and its child controls are not
            ' disposed and still belong to their parent.
            ctlMfp = Nothing
            Return strData
        End Function

        ''' <summary>
        ''' Uses the same dispatch as GetDisplayData but reads each level control's GetText instead
        ''' of its GetValue, so the same enmType gives the other of the control's two readings.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, _
                                          ByVal enmType As GUI.MdiChild.AdminSetting.Common.Define.CConst.TypeAdminSetting) As String

            ' Empty default again, so enum values outside the twenty levels return "".
            Dim strData As String = ""
            Dim ctlMfp As GUI.MdiChild.AdminSetting.UserControl.MfpReferGroupSetting = GetControlType(objControl)


            ' The cases list the same twenty levels as GetDisplayData, so both methods resolve a
            ' given enmType to the same control.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    strData = ctlMfp.ctlReferLevel01.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    strData = ctlMfp.ctlReferLevel02.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    strData = ctlMfp.ctlReferLevel03.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    strData = ctlMfp.ctlReferLevel04.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    strData = ctlMfp.ctlReferLevel05.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    strData = ctlMfp.ctlReferLevel06.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    strData = ctlMfp.ctlReferLevel07.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    strData = ctlMfp.ctlReferLevel08.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    strData = ctlMfp.ctlReferLevel09.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    strData = ctlMfp.ctlReferLevel10.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    strData = ctlMfp.ctlReferLevel11.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    strData = ctlMfp.ctlReferLevel12.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    strData = ctlMfp.ctlReferLevel13.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    strData = ctlMfp.ctlReferLevel14.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    strData = ctlMfp.ctlReferLevel15.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    strData = ctlMfp.ctlReferLevel16.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    strData = ctlMfp.ctlReferLevel17.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    strData = ctlMfp.ctlReferLevel18.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    strData = ctlMfp.ctlReferLevel19.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    strData = ctlMfp.ctlReferLevel20.GetText

            End Select
            ' Only the local variable is cleared; the returned string does not depend on it.
            ctlMfp = Nothing
            Return strData
        End Function

#End Region

#Region "GetControl"

        ''' <summary>
        ''' Returns the child control itself, so the caller can act on the control rather than on
        ''' its value. Returns Nothing when enmType is not one of the twenty refer levels.
        ''' </summary>
        Public Shared Function GetControl( _
                              ByVal objControl As System.Windows.Forms.Control, _
                              ByVal enmType As GUI.MdiChild.AdminSetting.Common.Define.CConst.TypeAdminSetting _
            ) As System.Windows.Forms.Control

            Dim ctlMfp As GUI.MdiChild.AdminSetting.UserControl.MfpReferGroupSetting = GetControlType(objControl)


            ' Each matching case returns at once, so the local reference is cleared only on the
            ' Case Else path. This does not affect the returned control, which still belongs to
            ' the user control.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    Return ctlMfp.ctlReferLevel01
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    Return ctlMfp.ctlReferLevel02
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    Return ctlMfp.ctlReferLevel03
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    Return ctlMfp.ctlReferLevel04
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    Return ctlMfp.ctlReferLevel05
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    Return ctlMfp.ctlReferLevel06
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    Return ctlMfp.ctlReferLevel07
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    Return ctlMfp.ctlReferLevel08
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    Return ctlMfp.ctlReferLevel09
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    Return ctlMfp.ctlReferLevel10
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    Return ctlMfp.ctlReferLevel11
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    Return ctlMfp.ctlReferLevel12
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    Return ctlMfp.ctlReferLevel13
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    Return ctlMfp.ctlReferLevel14
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    Return ctlMfp.ctlReferLevel15
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    Return ctlMfp.ctlReferLevel16
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    Return ctlMfp.ctlReferLevel17
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    Return ctlMfp.ctlReferLevel18
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    Return ctlMfp.ctlReferLevel19
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    Return ctlMfp.ctlReferLevel20

                ' Callers must check for Nothing, because every TypeAdminSetting value outside the
                ' twenty refer levels lands here.
                Case Else
                    ctlMfp = Nothing
                    Return Nothing

            End Select
        End Function

#End Region

#Region "GetDefaultData"

        ''' <summary>
        ''' Builds the default value for one level from the setting object passed in. It fetches the
        ''' group whose index key is the level's number, then the same-numbered level control turns
        ''' that group's ReferGroupName and ReferPossibleLevel into a string through
        ''' CreateValueList. The cast of objControl happens inside each case, so an unmatched
        ''' enmType returns "" without touching objControl, even if it is Nothing or of another
        ''' type.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalReferLicenceSetting As CReferLicenceSetting, _
                                ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String

            ' Stays "" for enum values outside the twenty refer levels.
            Dim strDefaultData As String = ""
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' The lookup key is the level number as a string without a leading zero, so
                    ' ctlReferLevel01 uses "1" although the enum name carries "01". If the list
                    ' gives Nothing for a key, reading ReferGroupName on the next line throws
                    ' NullReferenceException.
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("1")
                    ' Both group fields go to the control with the same number, so level 1 pairs
                    ' group "1" with ctlReferLevel01 and that control builds the default string.
                    strDefaultData = GetControlType(objControl).ctlReferLevel01.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    ' Drops only the local reference; the group object itself stays in
                    ' ReferLicenceGroupList.
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel02
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("2")
                    strDefaultData = GetControlType(objControl).ctlReferLevel02.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel03
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("3")
                    strDefaultData = GetControlType(objControl).ctlReferLevel03.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel04
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("4")
                    strDefaultData = GetControlType(objControl).ctlReferLevel04.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel05
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("5")
                    strDefaultData = GetControlType(objControl).ctlReferLevel05.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel06
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("6")
                    strDefaultData = GetControlType(objControl).ctlReferLevel06.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel07
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("7")
                    strDefaultData = GetControlType(objControl).ctlReferLevel07.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel08
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("8")
                    strDefaultData = GetControlType(objControl).ctlReferLevel08.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel09
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("9")
                    strDefaultData = GetControlType(objControl).ctlReferLevel09.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel10
                    ' Worked mapping: TypeAdminSetting.ctlReferLevel10 looks up key "10" and
                    ' formats it with ctlReferLevel10. Levels 10 to 20 use two-digit keys, levels
                    ' 1 to 9 one-digit keys.
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("10")
                    strDefaultData = GetControlType(objControl).ctlReferLevel10.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel11
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("11")
                    strDefaultData = GetControlType(objControl).ctlReferLevel11.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel12
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("12")
                    strDefaultData = GetControlType(objControl).ctlReferLevel12.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel13
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("13")
                    strDefaultData = GetControlType(objControl).ctlReferLevel13.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel14
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("14")
                    strDefaultData = GetControlType(objControl).ctlReferLevel14.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel15
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("15")
                    strDefaultData = GetControlType(objControl).ctlReferLevel15.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel16
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("16")
                    strDefaultData = GetControlType(objControl).ctlReferLevel16.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel17
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("17")
                    strDefaultData = GetControlType(objControl).ctlReferLevel17.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel18
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("18")
                    strDefaultData = GetControlType(objControl).ctlReferLevel18.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel19
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("19")
                    strDefaultData = GetControlType(objControl).ctlReferLevel19.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel20
                    Dim eReafterLcenceGroup As Parameter.CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("20")
                    ' Highest level, key "20". No case asks for any other key, so any further
                    ' entries in ReferLicenceGroupList are never read here.
                    strDefaultData = GetControlType(objControl).ctlReferLevel20.CreateValueList(eReafterLcenceGroup.ReferGroupName, eReafterLcenceGroup.ReferPossibleLevel)
                    eReafterLcenceGroup = Nothing

            End Select

            ' Returns what CreateValueList produced for the matched level, or the initial "" for
            ' any other enum value.
            Return strDefaultData

        End Function

#End Region

#Region "VisibleTargetPanel"

        ''' <summary>
        ''' Sets Visible to True only on the one level control that matches enmType. It never hides
        ''' a control, so a level shown once stays shown until other code hides it.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, _
                                           ByVal enmType As GUI.MdiChild.AdminSetting.Common.Define.CConst.TypeAdminSetting)

            Dim ctlMfp As GUI.MdiChild.AdminSetting.UserControl.MfpReferGroupSetting = GetControlType(objControl)

            ' Enum values outside the twenty refer levels change nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' Only the matching control changes; the other nineteen keep their current
                    ' Visible setting.
                    ctlMfp.ctlReferLevel01.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    ctlMfp.ctlReferLevel02.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    ctlMfp.ctlReferLevel03.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    ctlMfp.ctlReferLevel04.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    ctlMfp.ctlReferLevel05.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    ctlMfp.ctlReferLevel06.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    ctlMfp.ctlReferLevel07.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    ctlMfp.ctlReferLevel08.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    ctlMfp.ctlReferLevel09.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    ctlMfp.ctlReferLevel10.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    ctlMfp.ctlReferLevel11.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    ctlMfp.ctlReferLevel12.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    ctlMfp.ctlReferLevel13.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    ctlMfp.ctlReferLevel14.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    ctlMfp.ctlReferLevel15.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    ctlMfp.ctlReferLevel16.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    ctlMfp.ctlReferLevel17.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    ctlMfp.ctlReferLevel18.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    ctlMfp.ctlReferLevel19.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    ctlMfp.ctlReferLevel20.Visible = True
            End Select
            ' Clears the local reference only; the visibility change already applied stays on the
            ' control.
            ctlMfp = Nothing
        End Sub

#End Region

#Region "GUIToObject"

        ''' <summary>
        ''' Passes the work entirely to the user control's own GUIToObject, together with the
        ''' setting object. This class adds no per-level logic here, so that method alone decides
        ''' how values move from the twenty controls into objReferLicenceSetting.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, _
                                            ByRef objReferLicenceSetting As CReferLicenceSetting)
            ' The cast runs first, so a control of the wrong type raises InvalidCastException
            ' before any setting data is touched.
            GetControlType(objControl).GUIToObject(objReferLicenceSetting)

        End Sub

#End Region

#Region "InitControl"
        ''' <summary>
        ''' Sets up all twenty level controls the same way in one call. Each gets the same
        ''' definition item, its own copy of the refer-level item list, combobox input, the user
        ''' control's shared ToolTip1 and the given parameter info. Each is also set as editable and
        ''' to show its value on the spread.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)

            Dim ctlMfp As GUI.MdiChild.AdminSetting.UserControl.MfpReferGroupSetting = GetControlType(objControl)

            ' The item list is fetched once and cloned for each control below. ArrayList.Clone
            ' makes a shallow copy, so each combobox gets its own list object while the item
            ' objects are shared by all twenty.
            Dim lstItem As ArrayList = CAdmin.GetReferLevelItemList

            ' Passing lstItem.Clone rather than lstItem means that adding, removing or reordering
            ' entries in one control's list cannot change another control's list. Only the
            ' elements are shared.
            ctlMfp.ctlReferLevel01.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel01), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel02.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel02), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel03.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel03), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel04.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel04), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel05.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel05), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel06.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel06), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel07.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel07), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel08.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel08), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel09.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel09), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel10.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel10), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel11.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel11), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel12.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel12), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel13.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel13), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)


            ' Levels 14 to 20 repeat the pattern above; only the field and the enum member passed
            ' to GetDefineItem change.
            ctlMfp.ctlReferLevel14.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel14), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel15.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel15), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel16.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel16), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel17.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel17), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel18.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel18), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ctlMfp.ctlReferLevel19.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel19), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ' Last of the twenty calls. A level left out of this sequence would miss this setup,
            ' yet the Select blocks in the other methods would still route requests to it.
            ctlMfp.ctlReferLevel20.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel20), _
                                    lstItem.Clone, GUI.UserComponent.PsaInputText.ControlType.Combobox, ctlMfp.ToolTip1, _
                                    objParameterInfo, _
                                    CConst.IsReadOnly.No, _
                                    CConst.DoDispValueOnSpread.Yes)

            ' Clears the local reference only; the twenty initialised controls keep their setup.
            ctlMfp = Nothing
        End Sub

        ''' <summary>
        ''' Returns the ReferGroupName entry of DefDevicePermanentSetting_ReferLicence whatever
        ''' enmType is passed. As a result, all twenty level controls get the same definition item
        ''' in InitControl.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Defines.Parameter.CDefineItem

            Return DefDevicePermanentSetting_ReferLicence.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupName
        End Function
#End Region


    End Class
End Namespace
