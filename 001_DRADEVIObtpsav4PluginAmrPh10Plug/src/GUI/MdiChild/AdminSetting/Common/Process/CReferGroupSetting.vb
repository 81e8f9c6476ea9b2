' Static helpers that let generic admin-setting screen code work with a MfpReferGroupSetting user
' control through a plain Control reference and a CConst.TypeAdminSetting value. Each method casts
' the control with GetControlType, and all but InitControl and GUIToObject then use a Select Case
' on the enum members ctlReferLevel01 to ctlReferLevel20 to reach the child of the same name, so
' one enum value always selects one child. InitControl sets up all twenty children as combo-box
' inputs from one level list. GetDefaultData builds a child's value from the master
' CReferLicenceSetting group with the matching index, and the getters, GetControl and
' VisibleTargetPanel read or reveal a single child. GUIToObject leaves the write-back to the user
' control, and the class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Defines.Correspondence
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility

Namespace GUI.MdiChild.AdminSetting.Common.Process

    ''' <summary>
    ''' Holds only Shared members and no fields, so it is used without an instance. The twenty
    ''' levels are spelled out by hand in every Select Case and in InitControl. Adding or removing a
    ''' level means editing each of those lists and the index strings in GetDefaultData together.
    ''' </summary>
    Public Class CReferGroupSetting

#Region "データゲット"
        ''' <summary>コントロールの型を取得します</summary>
        ''' <param name="objControl">取得元のコントロールオブジェクト</param>
        ''' <returns>該当のコントロールオブジェクト</returns>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpReferGroupSetting

            ' DirectCast does no conversion: a control of any other type raises
            ' InvalidCastException here, and a Nothing argument comes back as Nothing, so the
            ' caller's first member access fails instead. Every other method depends on this cast.
            ' GetDefaultData reaches it only inside a matched case, while the others cast before
            ' choosing a level.
            Return DirectCast(objControl, MfpReferGroupSetting)

        End Function

        ''' <summary>コントロールの表示データを取得します</summary>
        ''' <param name="objControl">取得元のコントロールオブジェクト</param>
        ''' <param name="enmType">設定項目種別</param>
        ''' <returns>該当データ</returns>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' The result starts as an empty string. An enmType outside ctlReferLevel01 to
            ' ctlReferLevel20 matches no case, has no Case Else, and returns that empty string
            ' rather than raising.
            Dim strValue As String = ""
            ' The cast runs before the Select, so a control of the wrong type fails even when
            ' enmType matches no level.
            Dim ctlFinisherSetting As MfpReferGroupSetting = GetControlType(objControl)
            ' Each case reads GetValue from the child whose name equals the enum member. For
            ' example, TypeAdminSetting.ctlReferLevel07 reads ctlReferLevel07.GetValue and no
            ' other child is touched.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' GetDisplayValue has the same case list but calls GetText, so the two methods
                    ' read different accessors of the same child.
                    strValue = ctlFinisherSetting.ctlReferLevel01.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    strValue = ctlFinisherSetting.ctlReferLevel02.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    strValue = ctlFinisherSetting.ctlReferLevel03.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    strValue = ctlFinisherSetting.ctlReferLevel04.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    strValue = ctlFinisherSetting.ctlReferLevel05.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    strValue = ctlFinisherSetting.ctlReferLevel06.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    strValue = ctlFinisherSetting.ctlReferLevel07.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    strValue = ctlFinisherSetting.ctlReferLevel08.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    strValue = ctlFinisherSetting.ctlReferLevel09.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    strValue = ctlFinisherSetting.ctlReferLevel10.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    strValue = ctlFinisherSetting.ctlReferLevel11.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    strValue = ctlFinisherSetting.ctlReferLevel12.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    strValue = ctlFinisherSetting.ctlReferLevel13.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    strValue = ctlFinisherSetting.ctlReferLevel14.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    strValue = ctlFinisherSetting.ctlReferLevel15.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    strValue = ctlFinisherSetting.ctlReferLevel16.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    strValue = ctlFinisherSetting.ctlReferLevel17.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    strValue = ctlFinisherSetting.ctlReferLevel18.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    strValue = ctlFinisherSetting.ctlReferLevel19.GetValue
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    ' Last of the twenty cases; values of the enum beyond the refer levels never
                    ' reach a child.
                    strValue = ctlFinisherSetting.ctlReferLevel20.GetValue
            End Select
            ' Clears only the local variable. The child control and its value are left as they
            ' were and remain part of the user control.
            ctlFinisherSetting = Nothing
            ' Returns the value read from the matched child, or the initial empty string when no
            ' case matched.
            Return strValue

        End Function

        ''' <summary>コントロールの表示文字列を取得します</summary>
        ''' <param name="objControl">取得元のコントロールオブジェクト</param>
        ''' <param name="enmType">設定項目種別</param>
        ''' <returns>該当データ</returns>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' Same empty-string default as GetDisplayData, so an unmatched enmType returns an
            ' empty string here too.
            Dim strValue As String = ""

            ' The cast again comes before the Select, so the wrong control type fails regardless
            ' of enmType.
            Dim ctlFinisherSetting As MfpReferGroupSetting = GetControlType(objControl)
            ' Selection mirrors GetDisplayData case for case and differs only in calling GetText
            ' instead of GetValue. The two lists must stay in step when levels are changed, or the
            ' two methods will read different children for the same enmType.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' For example, ctlReferLevel01 yields ctlReferLevel01.GetText.
                    strValue = ctlFinisherSetting.ctlReferLevel01.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    strValue = ctlFinisherSetting.ctlReferLevel02.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    strValue = ctlFinisherSetting.ctlReferLevel03.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    strValue = ctlFinisherSetting.ctlReferLevel04.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    strValue = ctlFinisherSetting.ctlReferLevel05.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    strValue = ctlFinisherSetting.ctlReferLevel06.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    strValue = ctlFinisherSetting.ctlReferLevel07.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    strValue = ctlFinisherSetting.ctlReferLevel08.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    strValue = ctlFinisherSetting.ctlReferLevel09.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    strValue = ctlFinisherSetting.ctlReferLevel10.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    strValue = ctlFinisherSetting.ctlReferLevel11.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    strValue = ctlFinisherSetting.ctlReferLevel12.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    strValue = ctlFinisherSetting.ctlReferLevel13.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    strValue = ctlFinisherSetting.ctlReferLevel14.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    strValue = ctlFinisherSetting.ctlReferLevel15.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    strValue = ctlFinisherSetting.ctlReferLevel16.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    strValue = ctlFinisherSetting.ctlReferLevel17.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    strValue = ctlFinisherSetting.ctlReferLevel18.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    strValue = ctlFinisherSetting.ctlReferLevel19.GetText
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    strValue = ctlFinisherSetting.ctlReferLevel20.GetText
            End Select
            ' Releases the local reference only; the child control is not disposed.
            ctlFinisherSetting = Nothing
            Return strValue

        End Function

        ''' <summary>パネルを取得します</summary>
        ''' <param name="objControl">取得元のコントロールオブジェクト</param>
        ''' <param name="enmType">設定項目種別</param>
        ''' <returns>該当パネル</returns>
        Public Shared Function [GetControl](ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control

            ' Returns the child control object itself rather than data read from it. Callers can
            ' therefore change its properties directly, and such changes show on the screen.
            Dim ctlFinisherSetting As MfpReferGroupSetting = GetControlType(objControl)
            ' Each matched case returns from inside the Select. The lines after End Select run
            ' only when nothing matched.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' The result is typed as Control, so callers need a cast to reach members
                    ' specific to the child's own type.
                    Return ctlFinisherSetting.ctlReferLevel01
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    Return ctlFinisherSetting.ctlReferLevel02
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    Return ctlFinisherSetting.ctlReferLevel03
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    Return ctlFinisherSetting.ctlReferLevel04
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    Return ctlFinisherSetting.ctlReferLevel05
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    Return ctlFinisherSetting.ctlReferLevel06
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    Return ctlFinisherSetting.ctlReferLevel07
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    Return ctlFinisherSetting.ctlReferLevel08
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    Return ctlFinisherSetting.ctlReferLevel09
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    Return ctlFinisherSetting.ctlReferLevel10
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    Return ctlFinisherSetting.ctlReferLevel11
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    Return ctlFinisherSetting.ctlReferLevel12
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    Return ctlFinisherSetting.ctlReferLevel13
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    Return ctlFinisherSetting.ctlReferLevel14
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    Return ctlFinisherSetting.ctlReferLevel15
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    Return ctlFinisherSetting.ctlReferLevel16
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    Return ctlFinisherSetting.ctlReferLevel17
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    Return ctlFinisherSetting.ctlReferLevel18
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    Return ctlFinisherSetting.ctlReferLevel19
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    Return ctlFinisherSetting.ctlReferLevel20
                ' The empty Case Else lets unmatched enmType values fall through to the Nothing
                ' result below. Callers must check for Nothing before using the returned control.
                Case Else
            End Select
            ' Reached only on the unmatched path, since every matched case has already returned.
            ctlFinisherSetting = Nothing
            ' Nothing here means enmType was not one of the twenty refer levels, not that the
            ' child is missing.
            Return Nothing
        End Function

        ''' <summary>デフォルトデータを取得します</summary>
        ''' <param name="objOriginalReferLicenceSetting">取得元のマスターデータオブジェクト</param>
        ''' <param name="enmType">設定項目種別</param>
        ''' <returns>該当データ</returns>
        Public Shared Function GetDefaultData(ByVal objOriginalReferLicenceSetting As CReferLicenceSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As System.Windows.Forms.Control) As String

            ' Unlike the getters, this works from the master data object rather than from what the
            ' control currently shows. The control only supplies the matching child's
            ' CreateValueList, which turns the group's ReferGroupName and ReferPossibleLevel into
            ' the returned string.
            Dim strWkValue As String = ""

            ' An enmType that matches no level skips both the list lookup and the cast and returns
            ' the empty string. Here, a wrong control type goes unnoticed unless a level matches.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' The lookup key is the level number as a string with no leading zero.
                    ' ctlReferLevel01 uses "1", ctlReferLevel09 uses "9" and ctlReferLevel10 uses
                    ' "10", so keys run from "1" to "20". If the lookup yields Nothing, reading
                    ' ReferGroupName on the next line raises NullReferenceException.
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("1")

                    ' GetControlType is called inline within the case, so the cast happens only
                    ' after a level has matched. The value is built by the same-numbered child
                    ' that GetDisplayData and GetDisplayValue read, which keeps defaults and
                    ' display on the same control.
                    strWkValue = GetControlType(objControl).ctlReferLevel01.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    ' Drops the local reference only; the group object stays in
                    ' ReferLicenceGroupList unchanged.
                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    ' Same pattern as level 1 with key "2"; only the key and the child change from
                    ' case to case.
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("2")

                    strWkValue = GetControlType(objControl).ctlReferLevel02.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("3")

                    strWkValue = GetControlType(objControl).ctlReferLevel03.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("4")

                    strWkValue = GetControlType(objControl).ctlReferLevel04.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("5")

                    strWkValue = GetControlType(objControl).ctlReferLevel05.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("6")

                    strWkValue = GetControlType(objControl).ctlReferLevel06.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("7")

                    strWkValue = GetControlType(objControl).ctlReferLevel07.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("8")

                    strWkValue = GetControlType(objControl).ctlReferLevel08.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("9")

                    strWkValue = GetControlType(objControl).ctlReferLevel09.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    ' From level 10 on the key has two digits, "10" here, so it equals the enum
                    ' suffix exactly. For levels 01 to 09 the leading zero is dropped.
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("10")

                    strWkValue = GetControlType(objControl).ctlReferLevel10.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("11")

                    strWkValue = GetControlType(objControl).ctlReferLevel11.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("12")

                    strWkValue = GetControlType(objControl).ctlReferLevel12.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("13")

                    strWkValue = GetControlType(objControl).ctlReferLevel13.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("14")

                    strWkValue = GetControlType(objControl).ctlReferLevel14.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("15")

                    strWkValue = GetControlType(objControl).ctlReferLevel15.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("16")

                    strWkValue = GetControlType(objControl).ctlReferLevel16.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("17")

                    strWkValue = GetControlType(objControl).ctlReferLevel17.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("18")

                    strWkValue = GetControlType(objControl).ctlReferLevel18.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("19")

                    strWkValue = GetControlType(objControl).ctlReferLevel19.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    ' Last key, "20". A master list with fewer groups makes the highest levels
                    ' fail at the property read below.
                    Dim objWkReferGroupSetting As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("20")

                    ' The level 20 child builds the value from group "20", the same pairing every
                    ' case keeps.
                    strWkValue = GetControlType(objControl).ctlReferLevel20.CreateValueList(objWkReferGroupSetting.ReferGroupName, objWkReferGroupSetting.ReferPossibleLevel)

                    objWkReferGroupSetting = Nothing
            End Select

            ' Either the string built by CreateValueList for the matched level, or the empty
            ' string when enmType matched no case.
            Return strWkValue

        End Function

#End Region

#Region "独自メソッド"
        ''' <summary>Visibleにします</summary>
        ''' <param name="objControl">変更対象コントロールオブジェクト</param>
        ''' <param name="enmType">設定項目種別</param>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)

            ' Only the chosen child is made visible. No child is hidden here, so callers that want
            ' only some levels shown must set the others' Visible themselves. An unmatched enmType
            ' changes nothing.
            Dim ctlFinisherSetting As MfpReferGroupSetting = GetControlType(objControl)
            ' Repeated calls with different levels add to the set of visible children one at a
            ' time. Calling twice with the same level is harmless, because it only sets Visible to
            ' True again.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' For example, TypeAdminSetting.ctlReferLevel01 shows ctlReferLevel01 and
                    ' leaves the other nineteen as they were.
                    ctlFinisherSetting.ctlReferLevel01.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel02
                    ctlFinisherSetting.ctlReferLevel02.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel03
                    ctlFinisherSetting.ctlReferLevel03.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel04
                    ctlFinisherSetting.ctlReferLevel04.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel05
                    ctlFinisherSetting.ctlReferLevel05.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel06
                    ctlFinisherSetting.ctlReferLevel06.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel07
                    ctlFinisherSetting.ctlReferLevel07.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel08
                    ctlFinisherSetting.ctlReferLevel08.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel09
                    ctlFinisherSetting.ctlReferLevel09.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel10
                    ctlFinisherSetting.ctlReferLevel10.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel11
                    ctlFinisherSetting.ctlReferLevel11.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel12
                    ctlFinisherSetting.ctlReferLevel12.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel13
                    ctlFinisherSetting.ctlReferLevel13.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel14
                    ctlFinisherSetting.ctlReferLevel14.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel15
                    ctlFinisherSetting.ctlReferLevel15.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel16
                    ctlFinisherSetting.ctlReferLevel16.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel17
                    ctlFinisherSetting.ctlReferLevel17.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel18
                    ctlFinisherSetting.ctlReferLevel18.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel19
                    ctlFinisherSetting.ctlReferLevel19.Visible = True
                Case CConst.TypeAdminSetting.ctlReferLevel20
                    ' Last case; enum values beyond the refer levels fall out of the Select with
                    ' no effect.
                    ctlFinisherSetting.ctlReferLevel20.Visible = True
            End Select
            ' Clears the local reference only; the Visible change made above stays on the control.
            ctlFinisherSetting = Nothing
        End Sub

        ''' <summary>画面の値をオブジェクトに移します</summary>
        ''' <param name="objReferLicenceSetting">更新対象オブジェクト</param>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objReferLicenceSetting As CReferLicenceSetting)
            ' The whole screen-to-object transfer is done by MfpReferGroupSetting.GUIToObject, and
            ' this wrapper only supplies the cast. objReferLicenceSetting is passed on ByRef. If
            ' the control's method also takes it ByRef, a replaced object reaches the caller's
            ' variable.
            Call GetControlType(objControl).GUIToObject(objReferLicenceSetting)
        End Sub

        ''' <summary>コントロール初期化設定を行います</summary>
        ''' <param name="objParameterInfo">機器の情報</param>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)

            ' Sets up all twenty children in one pass with identical settings. Unlike the
            ' per-level methods, it takes no enmType and cannot set up a single level alone.
            Dim objWkReferLevelItemList As System.Collections.ArrayList

            ' The With block casts once and uses that cast for all twenty InitControl calls and
            ' for ToolTip1.
            With GetControlType(objControl)
                ' The level item list is fetched once and reused as the source for every child.
                objWkReferLevelItemList = CAdmin.GetReferLevelItemList

                ' Each child gets its own shallow Clone of the list, so adding or removing entries
                ' in one child's list does not change the others or the source list, while the
                ' element objects are still shared. Every child is set up as
                ' ControlType.ctComboBoxStyle with CConst.IsReadOnly.No and
                ' CConst.DoDispValueOnSpread.Yes, and all share the user control's ToolTip1.
                .ctlReferLevel01.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel01), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

                ' Same arguments as level 01 apart from the child and the enum passed to
                ' GetDefineItem. A change to one call's style, read-only flag or list must be
                ' repeated in the other nineteen to keep the levels alike.
                .ctlReferLevel02.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel02), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel03.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel03), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel04.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel04), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel05.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel05), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel06.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel06), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel07.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel07), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel08.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel08), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel09.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel09), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel10.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel10), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                ' Level 11 onward follows the same arguments, including a fresh Clone per child.
                .ctlReferLevel11.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel11), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel12.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel12), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel13.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel13), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel14.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel14), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel15.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel15), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel16.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel16), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel17.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel17), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel18.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel18), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                .ctlReferLevel19.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel19), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
                ' Last of the twenty calls. After it, every child from ctlReferLevel01 to
                ' ctlReferLevel20 is set up, whether or not VisibleTargetPanel later shows it.
                .ctlReferLevel20.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel20), DirectCast(objWkReferLevelItemList.Clone, System.Collections.ArrayList), DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.ctComboBoxStyle, _
                                             .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            End With
        End Sub

#End Region

#Region "定義"
        ''' <summary>定義を返します</summary>
        ''' <returns>定義</returns>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem

            ' The fully qualified name picks the CReferLicenceGroup type under
            ' Define.Objects.DevicePermanentSetting.Parameter.ReferLicence, and the object is read
            ' from the shared DefDevicePermanentSetting_ReferLicence definition.
            Dim objWkRrferGroupSetting As DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.DevicePermanentSetting.Parameter.ReferLicence.CReferLicenceGroup = DefDevicePermanentSetting_ReferLicence.ReferLicenceGroupList.ReferLicenceGroup

            ' enmType is not used in this method, so InitControl gives every level child this same
            ' ReferGroupName definition item. For example, the calls for ctlReferLevel01 and
            ' ctlReferLevel20 receive the same value.
            Return objWkRrferGroupSetting.ReferGroupName

        End Function

#End Region

    End Class
End Namespace
