' Routes requests keyed by a CConst.TypeAdminSetting value to one of twenty reference-level rows,
' ctlReferLevel01 to ctlReferLevel20, on an MfpReferGroupSetting control. Each public method takes
' the control as a plain Control, casts it through GetControlType, and then selects the matching
' row with a Select Case whose cases pair enum members and fields by identical names. InitControl
' sets up every row as a pulldown from one shared item list. GetDefaultData builds a row's value
' list from the matching group of a CReferLicenceSetting. GetDisplayData, GetDisplayValue and
' GetControl read a row back, and GUIToObject passes the whole write-back to the control itself.
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Parameter
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports Plugin = DRADEVIO.bt.psa.v4.Plugin.MitaLio
Imports DefParameterCmn = DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Parameter
Imports PluginUtil = DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility
Imports ReferLicence = DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.DevicePermanentSetting.Parameter.ReferLicence
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.UserControl

Namespace GUI.MdiChild.AdminSetting.Common.Process
  ''' <summary>
  ''' The class declares no fields and every member is Shared, so it keeps no state between calls.
  ''' Callers use the class name and pass the same MfpReferGroupSetting instance into each method,
  ''' because that argument is the only way any method reaches the rows.
  ''' </summary>
  Public Class CReferGroupSetting

    ''' <summary>
    ''' The constructor is empty. Because all the useful members are Shared, an instance created
    ''' here carries nothing and never needs to be built before the other methods are called.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' コントロールをキャスト
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpReferGroupSetting
      ' CType on a reference type throws InvalidCastException when objControl is not an
      ' MfpReferGroupSetting or a type derived from it. Nothing passes through unchanged, so the
      ' caller's first member access then raises NullReferenceException. Every public method
      ' funnels its cast through here, so the accepted control type is decided in one place.
      Return CType(objControl, MfpReferGroupSetting)
    End Function

    ''' <summary>
    ''' 指定されたコントロールから値を取得する
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <param name="enmType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

        ' Starting from the empty string means an enum value outside ctlReferLevel01 to
        ' ctlReferLevel20 falls through the Select untouched and returns "" rather than Nothing.
        ' Callers therefore cannot tell an unmatched type apart from a row whose value is empty.
        Dim strData As String = ""
        ' The cast is done once and the typed reference is reused in every branch below, so an
        ' InvalidCastException surfaces before any row is touched.
        Dim tmpCtrl As MfpReferGroupSetting = GetControlType(objControl)

        ' Enum members map one-to-one onto fields with the same name. For example, ctlReferLevel07
        ' reads tmpCtrl.ctlReferLevel07. A row added to MfpReferGroupSetting needs a matching Case
        ' here and in each of the other Select blocks and InitControl calls in this class, or it
        ' is silently skipped.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlReferLevel01
                ' This method reads rows through GetValue, while GetDisplayValue reads the same
                ' rows through GetText. A caller chooses between the two methods according to
                ' which of the row's two readings it needs.
                strData = tmpCtrl.ctlReferLevel01.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel02
                strData = tmpCtrl.ctlReferLevel02.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel03
                strData = tmpCtrl.ctlReferLevel03.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel04
                strData = tmpCtrl.ctlReferLevel04.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel05
                strData = tmpCtrl.ctlReferLevel05.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel06
                strData = tmpCtrl.ctlReferLevel06.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel07
                strData = tmpCtrl.ctlReferLevel07.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel08
                strData = tmpCtrl.ctlReferLevel08.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel09
                strData = tmpCtrl.ctlReferLevel09.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel10
                strData = tmpCtrl.ctlReferLevel10.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel11
                strData = tmpCtrl.ctlReferLevel11.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel12
                strData = tmpCtrl.ctlReferLevel12.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel13
                strData = tmpCtrl.ctlReferLevel13.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel14
                strData = tmpCtrl.ctlReferLevel14.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel15
                strData = tmpCtrl.ctlReferLevel15.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel16
                strData = tmpCtrl.ctlReferLevel16.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel17
                strData = tmpCtrl.ctlReferLevel17.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel18
                strData = tmpCtrl.ctlReferLevel18.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel19
                strData = tmpCtrl.ctlReferLevel19.GetValue()
            Case CConst.TypeAdminSetting.ctlReferLevel20
                strData = tmpCtrl.ctlReferLevel20.GetValue()
        End Select

        ' Setting tmpCtrl to Nothing only clears this local reference. The control itself is not
        ' disposed, hidden or detached and remains owned by whatever form holds it.
        tmpCtrl = Nothing
        Return strData
        
    End Function

    ''' <summary>
    ''' 選択されたコントロールの値を取得する
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <param name="enmType"></param>
    ''' <returns></returns>
    ''' <remarks>2012/02/10 初期作成</remarks>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

        ' As in GetDisplayData, the empty string is what an enum value with no matching Case
        ' returns.
        Dim strData As String = ""
        Dim tmpCtrl As MfpReferGroupSetting = GetControlType(objControl)

        ' The case layout and order match GetDisplayData exactly; only the row method called
        ' differs, GetText here in place of GetValue.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlReferLevel01
                strData = tmpCtrl.ctlReferLevel01.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel02
                strData = tmpCtrl.ctlReferLevel02.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel03
                strData = tmpCtrl.ctlReferLevel03.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel04
                strData = tmpCtrl.ctlReferLevel04.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel05
                strData = tmpCtrl.ctlReferLevel05.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel06
                strData = tmpCtrl.ctlReferLevel06.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel07
                strData = tmpCtrl.ctlReferLevel07.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel08
                strData = tmpCtrl.ctlReferLevel08.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel09
                strData = tmpCtrl.ctlReferLevel09.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel10
                strData = tmpCtrl.ctlReferLevel10.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel11
                strData = tmpCtrl.ctlReferLevel11.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel12
                strData = tmpCtrl.ctlReferLevel12.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel13
                strData = tmpCtrl.ctlReferLevel13.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel14
                strData = tmpCtrl.ctlReferLevel14.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel15
                strData = tmpCtrl.ctlReferLevel15.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel16
                strData = tmpCtrl.ctlReferLevel16.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel17
                strData = tmpCtrl.ctlReferLevel17.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel18
                strData = tmpCtrl.ctlReferLevel18.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel19
                strData = tmpCtrl.ctlReferLevel19.GetText()
            Case CConst.TypeAdminSetting.ctlReferLevel20
                strData = tmpCtrl.ctlReferLevel20.GetText()
        End Select

        ' Clearing the local reference has no effect on the row whose text was just read.
        tmpCtrl = Nothing
        Return strData

    End Function

    ''' <summary>
    ''' 指定されたコントロールを取得する
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <param name="enmType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control

        ' The cast happens before the Select, so a control of the wrong type throws even when
        ' enmType would have matched no case.
        Dim tmpCtrl As MfpReferGroupSetting = GetControlType(objControl)

        ' The row itself is returned, typed as Control, so callers can reach members that this
        ' class does not wrap. To use the row's own methods, the caller has to cast the result
        ' back to the row type.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlReferLevel01
                Return tmpCtrl.ctlReferLevel01
            Case CConst.TypeAdminSetting.ctlReferLevel02
                Return tmpCtrl.ctlReferLevel02
            Case CConst.TypeAdminSetting.ctlReferLevel03
                Return tmpCtrl.ctlReferLevel03
            Case CConst.TypeAdminSetting.ctlReferLevel04
                Return tmpCtrl.ctlReferLevel04
            Case CConst.TypeAdminSetting.ctlReferLevel05
                Return tmpCtrl.ctlReferLevel05
            Case CConst.TypeAdminSetting.ctlReferLevel06
                Return tmpCtrl.ctlReferLevel06
            Case CConst.TypeAdminSetting.ctlReferLevel07
                Return tmpCtrl.ctlReferLevel07
            Case CConst.TypeAdminSetting.ctlReferLevel08
                Return tmpCtrl.ctlReferLevel08
            Case CConst.TypeAdminSetting.ctlReferLevel09
                Return tmpCtrl.ctlReferLevel09
            Case CConst.TypeAdminSetting.ctlReferLevel10
                Return tmpCtrl.ctlReferLevel10
            Case CConst.TypeAdminSetting.ctlReferLevel11
                Return tmpCtrl.ctlReferLevel11
            Case CConst.TypeAdminSetting.ctlReferLevel12
                Return tmpCtrl.ctlReferLevel12
            Case CConst.TypeAdminSetting.ctlReferLevel13
                Return tmpCtrl.ctlReferLevel13
            Case CConst.TypeAdminSetting.ctlReferLevel14
                Return tmpCtrl.ctlReferLevel14
            Case CConst.TypeAdminSetting.ctlReferLevel15
                Return tmpCtrl.ctlReferLevel15
            Case CConst.TypeAdminSetting.ctlReferLevel16
                Return tmpCtrl.ctlReferLevel16
            Case CConst.TypeAdminSetting.ctlReferLevel17
                Return tmpCtrl.ctlReferLevel17
            Case CConst.TypeAdminSetting.ctlReferLevel18
                Return tmpCtrl.ctlReferLevel18
            Case CConst.TypeAdminSetting.ctlReferLevel19
                Return tmpCtrl.ctlReferLevel19
            Case CConst.TypeAdminSetting.ctlReferLevel20
                Return tmpCtrl.ctlReferLevel20
            ' Unlike the "" fallback in the two read methods, an unmatched type here yields
            ' Nothing, so callers of GetControl have to test the result before use. This is also
            ' the only branch that clears tmpCtrl before leaving; the matched branches return
            ' directly.
            Case Else
                tmpCtrl = Nothing
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' デフォルト値を設定
    ''' </summary>
    ''' <param name="objOriginalReferLicenceSetting"></param>
    ''' <param name="enmType"></param>
    ''' <param name="objControl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDefaultData(ByVal objOriginalReferLicenceSetting As DataObjectV401.Device.AdminSetting.Permanent.CReferLicenceSetting, _
                                          ByVal enmType As CConst.TypeAdminSetting, _
                                          ByVal objControl As Control) As String
        ' An enum value with no matching Case returns this empty string, and no group lookup
        ' happens for it.
        Dim strValueList As String = ""
        ' Each row is paired with the group whose 1-based index equals its row number. For
        ' example, ctlReferLevel12 looks up GetItemByIndex("12") and passes that group's
        ' ReferGroupName and ReferPossibleLevel to ctlReferLevel12.CreateValueList. There is no
        ' local cast variable in this method, so each branch casts objControl again through
        ' GetControlType.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlReferLevel01
                ' objReferLicenceGroup is declared inside each Case block, so every branch has its
                ' own variable scoped to that block. The identical names in the other branches
                ' therefore do not clash.
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                ' The index is passed as a string, not an integer. If
                ' objOriginalReferLicenceSetting is Nothing, or if GetItemByIndex returns Nothing
                ' for this key, reading ReferGroupName on the next line raises
                ' NullReferenceException.
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("1")
                ' The string returned by CreateValueList for this row becomes the method's result.
                ' The group data comes only from the passed setting object, not from anything the
                ' row currently shows.
                strValueList = GetControlType(objControl).ctlReferLevel01.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel02
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("2")
                strValueList = GetControlType(objControl).ctlReferLevel02.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel03
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("3")
                strValueList = GetControlType(objControl).ctlReferLevel03.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel04
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("4")
                strValueList = GetControlType(objControl).ctlReferLevel04.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel05
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("5")
                strValueList = GetControlType(objControl).ctlReferLevel05.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel06
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("6")
                strValueList = GetControlType(objControl).ctlReferLevel06.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel07
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("7")
                strValueList = GetControlType(objControl).ctlReferLevel07.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel08
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("8")
                strValueList = GetControlType(objControl).ctlReferLevel08.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel09
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("9")
                strValueList = GetControlType(objControl).ctlReferLevel09.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel10
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                ' From row 10 upward the key has two digits. Keys are not zero-padded, so
                ' ctlReferLevel01 uses "1" while ctlReferLevel10 uses "10", even though the enum
                ' and field names are padded.
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("10")
                strValueList = GetControlType(objControl).ctlReferLevel10.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel11
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("11")
                strValueList = GetControlType(objControl).ctlReferLevel11.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel12
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("12")
                strValueList = GetControlType(objControl).ctlReferLevel12.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel13
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("13")
                strValueList = GetControlType(objControl).ctlReferLevel13.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel14
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("14")
                strValueList = GetControlType(objControl).ctlReferLevel14.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel15
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("15")
                strValueList = GetControlType(objControl).ctlReferLevel15.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel16
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("16")
                strValueList = GetControlType(objControl).ctlReferLevel16.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel17
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("17")
                strValueList = GetControlType(objControl).ctlReferLevel17.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel18
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("18")
                strValueList = GetControlType(objControl).ctlReferLevel18.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel19
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("19")
                strValueList = GetControlType(objControl).ctlReferLevel19.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
            Case CConst.TypeAdminSetting.ctlReferLevel20
                Dim objReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("20")
                strValueList = GetControlType(objControl).ctlReferLevel20.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                objReferLicenceGroup = Nothing
        End Select
        ' Only the branch for the requested row runs, so at most one group is read per call.
        Return strValueList
    End Function

    ''' <summary>
    ''' 指定されたコントロールを表示する
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <param name="enmType"></param>
    ''' <remarks></remarks>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)

        ' As in the read methods, the cast happens before the Select, so a control of the wrong
        ' type fails even for an unmatched enum value.
        Dim tmpCtrl As MfpReferGroupSetting = GetControlType(objControl)

        ' Only the named row is made visible, and an unmatched enum value changes nothing. Nothing
        ' in this method sets Visible to False, so a row shown here stays shown as far as this
        ' class is concerned.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlReferLevel01
                tmpCtrl.ctlReferLevel01.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel02
                tmpCtrl.ctlReferLevel02.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel03
                tmpCtrl.ctlReferLevel03.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel04
                tmpCtrl.ctlReferLevel04.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel05
                tmpCtrl.ctlReferLevel05.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel06
                tmpCtrl.ctlReferLevel06.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel07
                tmpCtrl.ctlReferLevel07.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel08
                tmpCtrl.ctlReferLevel08.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel09
                tmpCtrl.ctlReferLevel09.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel10
                tmpCtrl.ctlReferLevel10.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel11
                tmpCtrl.ctlReferLevel11.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel12
                tmpCtrl.ctlReferLevel12.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel13
                tmpCtrl.ctlReferLevel13.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel14
                tmpCtrl.ctlReferLevel14.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel15
                tmpCtrl.ctlReferLevel15.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel16
                tmpCtrl.ctlReferLevel16.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel17
                tmpCtrl.ctlReferLevel17.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel18
                tmpCtrl.ctlReferLevel18.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel19
                tmpCtrl.ctlReferLevel19.Visible = True
            Case CConst.TypeAdminSetting.ctlReferLevel20
                tmpCtrl.ctlReferLevel20.Visible = True
        End Select

        ' Clearing the local reference leaves the visibility change already made on the row in
        ' place.
        tmpCtrl = Nothing

    End Sub

    ''' <summary>
    ''' 選択されたコントロールの各値を設定する
    ''' </summary>
    ''' <param name="objControl">編集対象のコントロール</param>
    ''' <param name="objReferLicenceSetting">反映元の値</param>
    ''' <remarks>反映元のインスタンスは参照渡しにすること</remarks>
    Public Shared Sub GUIToObject(ByVal objControl As Control, _
                                  ByRef objReferLicenceSetting As DataObjectV401.Device.AdminSetting.Permanent.CReferLicenceSetting)

        ' The cast ensures the delegation below reaches MfpReferGroupSetting's own GUIToObject
        ' rather than a member of the base Control.
        Dim tmpCtrl As MfpReferGroupSetting = GetControlType(objControl)

        ' Writing back is delegated whole to the control, which receives the caller's
        ' objReferLicenceSetting reference. There is no per-row Select here, unlike the read
        ' methods, so which rows are written and how is decided entirely inside
        ' MfpReferGroupSetting.GUIToObject.
        tmpCtrl.GUIToObject(objReferLicenceSetting)

    End Sub

    ''' <summary>
    ''' 初期表示処理
    ''' </summary>
    ''' <param name="objControl">対象のコントロール</param>
    ''' <remarks></remarks>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)

        ' objParameterInfo is not used by this class itself; it is forwarded unchanged to every
        ' row's InitControl call below.
        Dim tmpCtrl As MfpReferGroupSetting = GetControlType(objControl)
        ' The item list is fetched from CAdmin.GetReferLevelItemList once per call. It serves only
        ' as the source that each row's copy is taken from.
        Dim lstControlType As ArrayList = CAdmin.GetReferLevelItemList()

        ' Each row receives its own lstControlType.Clone(). ArrayList.Clone makes a shallow copy,
        ' so adding or removing entries in one pulldown's list leaves the other lists unchanged,
        ' while the item objects themselves stay shared. Every row is set up as a pulldown that is
        ' not read-only, with DoDispValueOnSpread set to Yes. All twenty rows share
        ' tmpCtrl.ToolTip1 and the same objParameterInfo.
        tmpCtrl.ctlReferLevel01.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel01), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel02.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel02), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel03.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel03), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel04.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel04), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel05.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel05), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel06.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel06), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel07.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel07), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel08.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel08), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel09.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel09), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        ' Rows 10 to 20 are set up with the same arguments as the first nine. Only the enum value
        ' passed to GetDefineItem and the target field change, and the rows are initialised in
        ' order from 01 to 20.
        tmpCtrl.ctlReferLevel10.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel10), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel11.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel11), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel12.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel12), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel13.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel13), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel14.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel14), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel15.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel15), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel16.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel16), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel17.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel17), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel18.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel18), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel19.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel19), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        tmpCtrl.ctlReferLevel20.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel20), CType(lstControlType.Clone(), ArrayList), PsaInputText.ControlType.ctlPulldown, tmpCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' Only the local reference is cleared; the twenty rows keep the lists, tooltip and
        ' parameter info they were given above.
        tmpCtrl = Nothing
    End Sub

    ''' <summary>
    ''' Supplies the definition item that InitControl passes to each row. It reads the group
    ''' definition from
    ''' DefDevicePermanentSetting_ReferLicence.ReferLicenceGroupList.ReferLicenceGroup and returns
    ''' that definition's ReferGroupName, which is typed CDefineItem.
    ''' </summary>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem

        ' The group definition is taken from the shared definition tree through a static path,
        ' rather than from the CReferLicenceSetting data that GetDefaultData reads.
        Dim objEquipmentReferGroup As ReferLicence.CReferLicenceGroup = DefDevicePermanentSetting_ReferLicence.ReferLicenceGroupList.ReferLicenceGroup

        ' The ReferGroupName member returned here is the CDefineItem that the calling row's
        ' InitControl receives as its definition.
        Return objEquipmentReferGroup.ReferGroupName

    End Function

  End Class

End Namespace
