' Acts as a set of shared helper routines for a refer-group settings panel, mapping each of twenty
' refer-level entries of CConst.TypeAdminSetting onto the matching ctlReferLevel01 to
' ctlReferLevel20 child of an MfpReferGroupSetting control. Every public routine takes the panel
' as a plain Control, casts it with GetControlType, and then uses a Select Case on the enum to
' reach one child. InitControl fills all twenty children with a shared item list and a define
' item. GetDefaultData builds a child's value list from a CReferLicenceSetting group. The other
' routines read a child's value or text, return the child, make it visible, or copy panel state
' back to the settings object.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.UserControl

Namespace GUI.MdiChild.AdminSetting.Common.Process
    ''' <summary>
    ''' Holds no instance state; every member is Shared and works only on the control and settings
    ''' objects passed in, so calls from different panels do not affect one another.
    ''' </summary>
    Public Class CReferGroupSetting
#Region "Member Method"
#Region "Public method"

        ''' <summary>
        ''' The cast is strict, so a control of any other type raises InvalidCastException here, and
        ''' a Nothing argument passes through as Nothing until a caller reaches one of its members.
        ''' Every public routine in the class funnels its objControl argument through this cast.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpReferGroupSetting
            Return CType(objControl, MfpReferGroupSetting)
        End Function

        ''' <summary>
        ''' Get Data Display
        ''' </summary>
        ''' <param name="objControl">Control Context</param>
        ''' <param name="enmType">Type Enum Setting</param>
        ''' <returns>Data Text</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Control _
                                            , ByVal enmType As CConst.TypeAdminSetting) As String
            ' Starts as an empty string, so an enum value outside the twenty refer-level entries
            ' leaves the Select Case unmatched and the caller receives "" rather than Nothing.
            Dim strReturn As String = ""
            ' The cast happens before the Select Case, so the wrong control type fails even when
            ' the enum value would match no case.
            Dim objMfpReferGroupSetting As MfpReferGroupSetting = GetControlType(objControl)
            ' Each case pairs enum entry ctlReferLevelNN with the child control of the same
            ' number. For example, CConst.TypeAdminSetting.ctlReferLevel07 reads ctlReferLevel07,
            ' so adding a twenty-first level needs a new case here and in each sibling routine.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' Returns the child's GetValue result. The companion GetDisplayValue uses
                    ' GetText instead, so the two routines return different properties of the same
                    ' child.
                    strReturn = objMfpReferGroupSetting.ctlReferLevel01.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    strReturn = objMfpReferGroupSetting.ctlReferLevel02.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    strReturn = objMfpReferGroupSetting.ctlReferLevel03.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    strReturn = objMfpReferGroupSetting.ctlReferLevel04.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    strReturn = objMfpReferGroupSetting.ctlReferLevel05.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    strReturn = objMfpReferGroupSetting.ctlReferLevel06.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    strReturn = objMfpReferGroupSetting.ctlReferLevel07.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    strReturn = objMfpReferGroupSetting.ctlReferLevel08.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    strReturn = objMfpReferGroupSetting.ctlReferLevel09.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    strReturn = objMfpReferGroupSetting.ctlReferLevel10.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    strReturn = objMfpReferGroupSetting.ctlReferLevel11.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    strReturn = objMfpReferGroupSetting.ctlReferLevel12.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    strReturn = objMfpReferGroupSetting.ctlReferLevel13.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    strReturn = objMfpReferGroupSetting.ctlReferLevel14.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    strReturn = objMfpReferGroupSetting.ctlReferLevel15.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    strReturn = objMfpReferGroupSetting.ctlReferLevel16.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    strReturn = objMfpReferGroupSetting.ctlReferLevel17.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    strReturn = objMfpReferGroupSetting.ctlReferLevel18.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    strReturn = objMfpReferGroupSetting.ctlReferLevel19.GetValue()
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    strReturn = objMfpReferGroupSetting.ctlReferLevel20.GetValue()
            End Select
            ' Clears only the local reference; the panel and its children stay owned by the caller
            ' and are not disposed.
            objMfpReferGroupSetting = Nothing

            ' The returned string is whatever the matched child reported, or "" when no case
            ' matched.
            Return strReturn
        End Function

        ''' <summary>
        ''' Get Text of Value Display
        ''' </summary>
        ''' <param name="objControl">Control</param>
        ''' <param name="enmType">Type Enum Setting</param>
        ''' <returns>Value Text</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Control _
                                            , ByVal enmType As CConst.TypeAdminSetting) As String
            ' Defaults to an empty string, so an enum value with no matching case yields "" to the
            ' caller.
            Dim strReturn As String = ""
            ' Uses the same cast as the other routines, so a control that is not an
            ' MfpReferGroupSetting raises an exception before any case runs.
            Dim objMfpReferGroupSetting As MfpReferGroupSetting = GetControlType(objControl)
            ' Mirrors the case layout of GetDisplayData one for one, but calls GetText on the
            ' selected child. For example, ctlReferLevel12 returns ctlReferLevel12.GetText().
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    strReturn = objMfpReferGroupSetting.ctlReferLevel01.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    strReturn = objMfpReferGroupSetting.ctlReferLevel02.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    strReturn = objMfpReferGroupSetting.ctlReferLevel03.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    strReturn = objMfpReferGroupSetting.ctlReferLevel04.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    strReturn = objMfpReferGroupSetting.ctlReferLevel05.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    strReturn = objMfpReferGroupSetting.ctlReferLevel06.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    strReturn = objMfpReferGroupSetting.ctlReferLevel07.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    strReturn = objMfpReferGroupSetting.ctlReferLevel08.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    strReturn = objMfpReferGroupSetting.ctlReferLevel09.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    strReturn = objMfpReferGroupSetting.ctlReferLevel10.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    strReturn = objMfpReferGroupSetting.ctlReferLevel11.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    strReturn = objMfpReferGroupSetting.ctlReferLevel12.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    strReturn = objMfpReferGroupSetting.ctlReferLevel13.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    strReturn = objMfpReferGroupSetting.ctlReferLevel14.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    strReturn = objMfpReferGroupSetting.ctlReferLevel15.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    strReturn = objMfpReferGroupSetting.ctlReferLevel16.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    strReturn = objMfpReferGroupSetting.ctlReferLevel17.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    strReturn = objMfpReferGroupSetting.ctlReferLevel18.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    strReturn = objMfpReferGroupSetting.ctlReferLevel19.GetText()
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    strReturn = objMfpReferGroupSetting.ctlReferLevel20.GetText()
            End Select
            ' Drops the local reference only; no state on the control is changed.
            objMfpReferGroupSetting = Nothing

            ' Returns the child's text, or the empty default when the enum value was not one of
            ' the twenty refer levels.
            Return strReturn
        End Function

        ''' <summary>
        ''' Get Control for Object using 
        ''' </summary>
        ''' <param name="objControl">Control</param>
        ''' <param name="enmType">Type Enum Setting</param>
        ''' <returns>Object Control</returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Control _
                                        , ByVal enmType As CConst.TypeAdminSetting) As Control

            ' Unlike the string routines, this one has no default variable; every path leaves
            ' through a Return inside the Select Case.
            Dim objMfpReferGroupSetting As MfpReferGroupSetting = GetControlType(objControl)

            ' Returns the child control itself rather than a value, so the caller can read or
            ' change that child directly.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' The child is returned typed as Control, so callers that need the child's own
                    ' methods must cast it back to its concrete type.
                    Return objMfpReferGroupSetting.ctlReferLevel01
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    Return objMfpReferGroupSetting.ctlReferLevel02
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    Return objMfpReferGroupSetting.ctlReferLevel03
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    Return objMfpReferGroupSetting.ctlReferLevel04
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    Return objMfpReferGroupSetting.ctlReferLevel05
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    Return objMfpReferGroupSetting.ctlReferLevel06
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    Return objMfpReferGroupSetting.ctlReferLevel07
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    Return objMfpReferGroupSetting.ctlReferLevel08
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    Return objMfpReferGroupSetting.ctlReferLevel09
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    Return objMfpReferGroupSetting.ctlReferLevel10
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    Return objMfpReferGroupSetting.ctlReferLevel11
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    Return objMfpReferGroupSetting.ctlReferLevel12
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    Return objMfpReferGroupSetting.ctlReferLevel13
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    Return objMfpReferGroupSetting.ctlReferLevel14
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    Return objMfpReferGroupSetting.ctlReferLevel15
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    Return objMfpReferGroupSetting.ctlReferLevel16
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    Return objMfpReferGroupSetting.ctlReferLevel17
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    Return objMfpReferGroupSetting.ctlReferLevel18
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    Return objMfpReferGroupSetting.ctlReferLevel19
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    Return objMfpReferGroupSetting.ctlReferLevel20
                ' Any enum value other than the twenty refer levels reaches this branch, so
                ' callers must check for Nothing before using the result.
                Case Else
                    ' The local reference is cleared only on this path. The matched cases return
                    ' straight from the Select Case without clearing it, which has no effect
                    ' because the variable is local.
                    objMfpReferGroupSetting = Nothing
                    Return Nothing
            End Select

        End Function

        ''' <summary>
        ''' Get default item list
        ''' </summary>
        ''' <param name="objOriginalReferLicenceSetting">Current device setting information</param>
        ''' <param name="enmType">Type Enum Setting</param>
        ''' <returns>Default Data</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDefaultData(ByVal objOriginalReferLicenceSetting As CReferLicenceSetting _
                                                      , ByVal enmType As CConst.TypeAdminSetting _
                                                      , ByVal objControl As Control) As String
            ' Stays empty when enmType is not a refer-level entry. In that case no group is looked
            ' up and the control is never cast.
            Dim strReturn As String = ""
            ' Unlike the other routines, the cast is done inside each case, so the settings object
            ' and the control are touched only for a matching enum value. The parameter order also
            ' differs, with the settings object first and the control last.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' The lookup key is the level number as a string, "1" for level 01, with no
                    ' leading zero. The item must exist for that key, because the With block reads
                    ' its members without checking it for Nothing.
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("1") '2011/05/30 Anomaly No.147
                        ' Passes the group's ReferGroupName and ReferPossibleLevel to the matching
                        ' child's CreateValueList and returns the string that call builds.
                        strReturn = GetControlType(objControl).ctlReferLevel01.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("2") '2011/05/30 Anomaly No.147
                        strReturn = GetControlType(objControl).ctlReferLevel02.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("3") '2011/05/30 Anomaly No.147
                        strReturn = GetControlType(objControl).ctlReferLevel03.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    ' Follows the same pattern as the first cases. Level 04 reads group key "4"
                    ' and builds its list through ctlReferLevel04, so the key and the child number
                    ' must stay aligned.
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("4")
                        strReturn = GetControlType(objControl).ctlReferLevel04.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("5")
                        strReturn = GetControlType(objControl).ctlReferLevel05.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("6")
                        strReturn = GetControlType(objControl).ctlReferLevel06.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("7")
                        strReturn = GetControlType(objControl).ctlReferLevel07.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("8")
                        strReturn = GetControlType(objControl).ctlReferLevel08.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("9")
                        strReturn = GetControlType(objControl).ctlReferLevel09.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    ' Two-digit levels use two-digit keys, for example "10" for ctlReferLevel10,
                    ' so a key is never zero-padded for levels 01 to 09 and never truncated for 10
                    ' to 20.
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("10")
                        strReturn = GetControlType(objControl).ctlReferLevel10.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("11")
                        strReturn = GetControlType(objControl).ctlReferLevel11.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("12")
                        strReturn = GetControlType(objControl).ctlReferLevel12.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("13")
                        strReturn = GetControlType(objControl).ctlReferLevel13.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("14")
                        strReturn = GetControlType(objControl).ctlReferLevel14.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("15")
                        strReturn = GetControlType(objControl).ctlReferLevel15.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("16")
                        strReturn = GetControlType(objControl).ctlReferLevel16.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("17")
                        strReturn = GetControlType(objControl).ctlReferLevel17.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("18")
                        strReturn = GetControlType(objControl).ctlReferLevel18.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("19")
                        strReturn = GetControlType(objControl).ctlReferLevel19.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    ' The last case reads key "20". Any group beyond the twentieth in
                    ' ReferLicenceGroupList has no enum entry here and is never turned into a
                    ' value list.
                    With objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("20")
                        strReturn = GetControlType(objControl).ctlReferLevel20.CreateValueList(.ReferGroupName, .ReferPossibleLevel)
                    End With
            End Select
            ' Returns the value list string for the selected level, or "" when the enum value
            ' matched no case.
            Return strReturn
        End Function

        ''' <summary>
        ''' Set Visible User Control 
        ''' </summary>
        ''' <param name="objControl">Control</param>
        ''' <param name="enmType">Type Enum Setting</param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control _
                                           , ByVal enmType As CConst.TypeAdminSetting)
            ' The control is cast once up front, so a control of the wrong type fails even for an
            ' enum value with no case.
            Dim objMfpReferGroupSetting As MfpReferGroupSetting = GetControlType(objControl)
            ' Only one child is changed per call. A caller that wants several levels shown calls
            ' this once for each enum entry.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' Only ever sets Visible to True. Hiding a child is done elsewhere, and an
                    ' unmatched enum value leaves every child as it was.
                    objMfpReferGroupSetting.ctlReferLevel01.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    objMfpReferGroupSetting.ctlReferLevel02.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    objMfpReferGroupSetting.ctlReferLevel03.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    objMfpReferGroupSetting.ctlReferLevel04.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    objMfpReferGroupSetting.ctlReferLevel05.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    objMfpReferGroupSetting.ctlReferLevel06.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    objMfpReferGroupSetting.ctlReferLevel07.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    objMfpReferGroupSetting.ctlReferLevel08.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    objMfpReferGroupSetting.ctlReferLevel09.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    objMfpReferGroupSetting.ctlReferLevel10.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    objMfpReferGroupSetting.ctlReferLevel11.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    objMfpReferGroupSetting.ctlReferLevel12.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    objMfpReferGroupSetting.ctlReferLevel13.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    objMfpReferGroupSetting.ctlReferLevel14.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    objMfpReferGroupSetting.ctlReferLevel15.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    objMfpReferGroupSetting.ctlReferLevel16.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    objMfpReferGroupSetting.ctlReferLevel17.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    objMfpReferGroupSetting.ctlReferLevel18.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    objMfpReferGroupSetting.ctlReferLevel19.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    objMfpReferGroupSetting.ctlReferLevel20.Visible = True
            End Select
            ' Releases the local reference only; the visibility changes stay on the caller's
            ' panel.
            objMfpReferGroupSetting = Nothing
        End Sub
        ''' <summary>
        ''' Move data from GUI to object.
        ''' </summary>
        ''' <param name="objControl">Parent Controls.</param>
        ''' <param name="objReferLicenceSetting">Refer licence setting class.</param>
        ''' <remarks></remarks>
        Public Overloads Shared Sub GUIToObject(ByVal objControl As Control, ByRef objReferLicenceSetting As CReferLicenceSetting)
            ' Delegates the whole copy to the panel's own GUIToObject, passing the settings
            ' reference through unchanged. Any assignment the panel makes back through a ByRef
            ' parameter therefore reaches the caller's variable.
            GetControlType(objControl).GUIToObject(objReferLicenceSetting)
        End Sub

        ''' <summary>
        ''' Property initialization.
        ''' </summary>
        ''' <param name="objControl">Parent Controls.</param>
        ''' <param name="objParameterInfo">CParameterInfo class</param>
        ''' <remarks> Created New </remarks>
        Public Overloads Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
            ' Takes the panel once and reuses it for all twenty children. The wrong control type
            ' fails here before any child is set up.
            Dim objGUI As MfpReferGroupSetting = GetControlType(objControl)
            ' Fetches the item list a single time. Each child below gets its own Clone of it, a
            ' shallow ArrayList copy, so adding or removing entries in one child's list does not
            ' change the others or this source list, while the item objects themselves are shared.
            Dim ItemListGlobal As ArrayList = CAdmin.GetReferLevelItemList  '2011/05/07 Anomary No.116

            ' Refer Group 1
            With objGUI.ctlReferLevel01
                ' Every child receives the same arguments apart from its clone of the list. These
                ' are the define item, the fixed number 1, the panel's shared ToolTip1, the
                ' caller's parameter info, IsReadOnly.No and DoDispValueOnSpread.Yes.
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel01), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 2
            With objGUI.ctlReferLevel02
                ' Uses the same call shape as level 01, with only the enum entry passed to
                ' GetDefineItem and the target child changed.
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel02), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 3
            With objGUI.ctlReferLevel03
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel03), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 4
            With objGUI.ctlReferLevel04
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel04), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 5
            With objGUI.ctlReferLevel05
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel05), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            '2011/05/07 Anomary No.116
            ' Refer Group 6
            With objGUI.ctlReferLevel06
                ' Levels 06 to 20 repeat the pattern above, so all twenty children end up editable
                ' and configured alike.
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel06), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 7
            With objGUI.ctlReferLevel07
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel07), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 8
            With objGUI.ctlReferLevel08
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel08), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 9
            With objGUI.ctlReferLevel09
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel09), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 10
            With objGUI.ctlReferLevel10
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel10), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 11
            With objGUI.ctlReferLevel11
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel11), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 12
            With objGUI.ctlReferLevel12
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel12), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 13
            With objGUI.ctlReferLevel13
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel13), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 14
            With objGUI.ctlReferLevel14
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel14), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 15
            With objGUI.ctlReferLevel15
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel15), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 16
            With objGUI.ctlReferLevel16
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel16), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 17
            With objGUI.ctlReferLevel17
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel17), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 18
            With objGUI.ctlReferLevel18
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel18), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 19
            With objGUI.ctlReferLevel19
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel19), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With

            ' Refer Group 20
            With objGUI.ctlReferLevel20
                ' The last child is set up the same way. A new level would need its own block
                ' here, with its own Clone of ItemListGlobal.
                .InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel20), ItemListGlobal.Clone, 1, objGUI.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With
            ' Clears only the local variable; the initialised children stay attached to the
            ' caller's panel.
            objGUI = Nothing
        End Sub


        ''' <summary>
        ''' Get Object Define
        ''' </summary>
        ''' <param name="enmType">Type Enum Setting</param>
        ''' <returns>Object Define</returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            ' Reads the ReferGroupName define item from the permanent refer-licence setting
            ' definitions, reaching it through ReferLicenceGroupList and ReferLicenceGroup.
            ' InitControl calls this once for each of the twenty levels and passes the result to
            ' that child.
            Return DefDevicePermanentSetting_ReferLicence.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupName
        End Function

#End Region
#End Region
    End Class
End Namespace
