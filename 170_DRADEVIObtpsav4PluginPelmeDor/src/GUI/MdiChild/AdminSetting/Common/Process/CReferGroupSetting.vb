' Routes admin-setting requests for a reference-group panel to one of its twenty numbered child
' controls, so callers can work with the panel through a plain Control and a
' CConst.TypeAdminSetting value. Each method casts the Control to MfpReferGroupSetting and uses a
' Select Case that maps ctlReferLevel01 through ctlReferLevel20 to the child with the same number.
' InitControl sets up all twenty children in one pass. GetDefaultData builds one child's value
' string from the matching group entry of a CReferLicenceSetting. GetDisplayData, GetDisplayValue,
' GetControl and VisibleTargetPanel each read or change a single child, while GUIToObject passes
' the panel's values into a CReferLicenceSetting. The class holds no state, so every result
' depends only on the arguments and the objects they reference.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects

Namespace GUI.MdiChild.AdminSetting.Common.Process
    ''' <summary>
    ''' Has only Shared members and no fields. Calls from different panels therefore share nothing
    ''' through this class, and each call works only on the control and setting objects it is given.
    ''' </summary>
    Public Class CReferGroupSetting

#Region "Method"

        ''' <summary>
        ''' コントロールをMfpReferGroupSetting型にキャストする関数
        ''' </summary>
        ''' <param name="objControl">キャストするコントロール</param>
        ''' <returns>キャスト後のオブジェクト</returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType( _
                ByVal objControl As Control _
                ) As MfpReferGroupSetting
            ' DirectCast does no conversion. A control of any other type raises
            ' InvalidCastException. Nothing passes through as Nothing, so the failure then happens
            ' at the caller's first member access on the result.
            Return DirectCast(objControl, MfpReferGroupSetting)
        End Function

        ''' <summary>データ値の表示処理</summary>
        ''' <param name="objControl">取得元となるコントロール</param>
        ''' <param name="enmType">From→Toのタイプ</param>
        ''' <returns>表示設定</returns>
        Public Shared Function GetDisplayData( _
                ByVal objControl As Control, _
                ByVal enmType As CConst.TypeAdminSetting _
                ) As String
            'データを取得するためのコントロールの取得・設定

            Dim strControl As String = ""

            ' The cast runs before the Select. A control of the wrong type therefore throws even
            ' when enmType matches none of the twenty cases. A Nothing control only fails once a
            ' case reads a child from it.
            Dim objMfpRefer As MfpReferGroupSetting = _
                GetControlType(objControl)
            ' Each case reads the child whose number matches the enum member, so ctlReferLevel07
            ' reads ctlReferLevel07. Any other TypeAdminSetting value falls through every case and
            ' leaves strControl as the empty string, which the caller then receives.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' This uses GetValue, while GetDisplayValue below calls GetText on the same
                    ' child. The two methods differ only in that call, so a level added to one
                    ' Select also needs adding to the other.
                    strControl = objMfpRefer.ctlReferLevel01.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel02
                    strControl = objMfpRefer.ctlReferLevel02.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel03
                    strControl = objMfpRefer.ctlReferLevel03.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel04
                    strControl = objMfpRefer.ctlReferLevel04.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel05
                    strControl = objMfpRefer.ctlReferLevel05.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel06
                    strControl = objMfpRefer.ctlReferLevel06.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel07
                    strControl = objMfpRefer.ctlReferLevel07.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel08
                    strControl = objMfpRefer.ctlReferLevel08.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel09
                    strControl = objMfpRefer.ctlReferLevel09.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel10
                    strControl = objMfpRefer.ctlReferLevel10.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel11
                    strControl = objMfpRefer.ctlReferLevel11.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel12
                    strControl = objMfpRefer.ctlReferLevel12.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel13
                    strControl = objMfpRefer.ctlReferLevel13.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel14
                    strControl = objMfpRefer.ctlReferLevel14.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel15
                    strControl = objMfpRefer.ctlReferLevel15.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel16
                    strControl = objMfpRefer.ctlReferLevel16.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel17
                    strControl = objMfpRefer.ctlReferLevel17.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel18
                    strControl = objMfpRefer.ctlReferLevel18.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel19
                    strControl = objMfpRefer.ctlReferLevel19.GetValue()

                Case CConst.TypeAdminSetting.ctlReferLevel20
                    ' Level 20 is the last case. Any reference-level member beyond it would reach
                    ' the empty-string result above without an error.
                    strControl = objMfpRefer.ctlReferLevel20.GetValue()

            End Select
            ' Clears only this method's local reference. The panel and its children are not
            ' disposed or altered by this line.
            objMfpRefer = Nothing

            ' Returns the child's GetValue result, or "" when enmType is not one of the twenty
            ' reference-level members.
            Return strControl
        End Function

        ''' <summary>文字列からコントロール値に逆変換する処理</summary>
        ''' <param name="objControl">設定先となるコントロール</param>
        ''' <param name="enmType">From→Toのタイプ</param>
        ''' <returns>取得した文字列</returns>
        Public Shared Function GetDisplayValue( _
                ByVal objControl As Control, _
                ByVal enmType As CConst.TypeAdminSetting _
                ) As String
            ' Starting from the empty string means an unmatched enmType returns "" rather than
            ' Nothing, matching GetDisplayData.
            Dim strControl As String = ""

            ' As in GetDisplayData, a control that is not an MfpReferGroupSetting throws here
            ' before enmType is examined.
            Dim objMfpRefer As MfpReferGroupSetting = _
                GetControlType(objControl)
            ' Uses the same twenty-way mapping as GetDisplayData, but each case reads the child's
            ' GetText. For example, level 12 returns ctlReferLevel12.GetText().
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    strControl = objMfpRefer.ctlReferLevel01.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel02
                    strControl = objMfpRefer.ctlReferLevel02.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel03
                    strControl = objMfpRefer.ctlReferLevel03.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel04
                    strControl = objMfpRefer.ctlReferLevel04.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel05
                    strControl = objMfpRefer.ctlReferLevel05.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel06
                    strControl = objMfpRefer.ctlReferLevel06.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel07
                    strControl = objMfpRefer.ctlReferLevel07.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel08
                    strControl = objMfpRefer.ctlReferLevel08.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel09
                    strControl = objMfpRefer.ctlReferLevel09.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel10
                    strControl = objMfpRefer.ctlReferLevel10.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel11
                    strControl = objMfpRefer.ctlReferLevel11.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel12
                    strControl = objMfpRefer.ctlReferLevel12.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel13
                    strControl = objMfpRefer.ctlReferLevel13.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel14
                    strControl = objMfpRefer.ctlReferLevel14.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel15
                    strControl = objMfpRefer.ctlReferLevel15.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel16
                    strControl = objMfpRefer.ctlReferLevel16.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel17
                    strControl = objMfpRefer.ctlReferLevel17.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel18
                    strControl = objMfpRefer.ctlReferLevel18.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel19
                    strControl = objMfpRefer.ctlReferLevel19.GetText()

                Case CConst.TypeAdminSetting.ctlReferLevel20
                    strControl = objMfpRefer.ctlReferLevel20.GetText()

            End Select
            ' Drops the local reference only. The text already read is held in strControl.
            objMfpRefer = Nothing

            ' An unmatched type yields the empty string assigned at the top of the method.
            Return strControl
        End Function

        ''' <summary>コントロールの取得処理</summary>
        ''' <param name="objControl">取得元となるコントロール</param>
        ''' <param name="enmType">From→Toのタイプ</param>
        ''' <returns>取得したコントロール</returns>
        Public Shared Function GetControl( _
                ByVal objControl As Control, _
                ByVal enmType As CConst.TypeAdminSetting _
                ) As Control
            ' The panel is cast once, and each case returns directly from inside the Select. The
            ' child therefore reaches the caller unchanged, typed only as Control.
            Dim objMfpRefer As MfpReferGroupSetting = _
                GetControlType(objControl)
            ' For ctlReferLevel20 the caller receives the ctlReferLevel20 child itself, not a
            ' copy. To use members beyond Control, a caller must cast it back to its own type.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' Returning inside the Case skips the clearing line below. That line only runs
                    ' on the no-match path.
                    Return objMfpRefer.ctlReferLevel01

                Case CConst.TypeAdminSetting.ctlReferLevel02
                    Return objMfpRefer.ctlReferLevel02

                Case CConst.TypeAdminSetting.ctlReferLevel03
                    Return objMfpRefer.ctlReferLevel03

                Case CConst.TypeAdminSetting.ctlReferLevel04
                    Return objMfpRefer.ctlReferLevel04

                Case CConst.TypeAdminSetting.ctlReferLevel05
                    Return objMfpRefer.ctlReferLevel05

                Case CConst.TypeAdminSetting.ctlReferLevel06
                    Return objMfpRefer.ctlReferLevel06

                Case CConst.TypeAdminSetting.ctlReferLevel07
                    Return objMfpRefer.ctlReferLevel07

                Case CConst.TypeAdminSetting.ctlReferLevel08
                    Return objMfpRefer.ctlReferLevel08

                Case CConst.TypeAdminSetting.ctlReferLevel09
                    Return objMfpRefer.ctlReferLevel09

                Case CConst.TypeAdminSetting.ctlReferLevel10
                    Return objMfpRefer.ctlReferLevel10

                Case CConst.TypeAdminSetting.ctlReferLevel11
                    Return objMfpRefer.ctlReferLevel11

                Case CConst.TypeAdminSetting.ctlReferLevel12
                    Return objMfpRefer.ctlReferLevel12

                Case CConst.TypeAdminSetting.ctlReferLevel13
                    Return objMfpRefer.ctlReferLevel13

                Case CConst.TypeAdminSetting.ctlReferLevel14
                    Return objMfpRefer.ctlReferLevel14

                Case CConst.TypeAdminSetting.ctlReferLevel15
                    Return objMfpRefer.ctlReferLevel15

                Case CConst.TypeAdminSetting.ctlReferLevel16
                    Return objMfpRefer.ctlReferLevel16

                Case CConst.TypeAdminSetting.ctlReferLevel17
                    Return objMfpRefer.ctlReferLevel17

                Case CConst.TypeAdminSetting.ctlReferLevel18
                    Return objMfpRefer.ctlReferLevel18

                Case CConst.TypeAdminSetting.ctlReferLevel19
                    Return objMfpRefer.ctlReferLevel19

                Case CConst.TypeAdminSetting.ctlReferLevel20
                    Return objMfpRefer.ctlReferLevel20

            End Select
            ' Reached only when enmType matches none of the twenty cases, because every case
            ' returns directly.
            objMfpRefer = Nothing
            ' Callers must check for Nothing, since any TypeAdminSetting value outside
            ' ctlReferLevel01 to ctlReferLevel20 produces it.
            Return Nothing
        End Function

        ''' <summary>設定から初期データを取得する処理</summary>
        ''' <param name="objOriginalReferLicenceSetting">取得元データ</param>
        ''' <param name="enmType">取得するコントロールのタイプ</param>
        ''' <param name="objControl">対象となるコントロール</param>		
        ''' <returns>取得設定</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData( _
                ByVal objOriginalReferLicenceSetting As CReferLicenceSetting, _
                ByVal enmType As CConst.TypeAdminSetting, _
                ByVal objControl As Control _
                ) As String
            ' Stays "" when enmType matches no case. On that path objControl is never cast, so a
            ' control of the wrong type passes without error.
            Dim strSetting As String = ""
            ' Each case pairs a level with the group-list entry whose index is that level's number
            ' written as text. So ctlReferLevel05 looks up "5" and builds its value through
            ' ctlReferLevel05.
            Select Case enmType

                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' The group index is passed as the string "1", not the integer 1. Levels 10 to
                    ' 20 use two-digit strings such as "10" and "20", with no leading zero for
                    ' single digits.
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("1")
                    ' CreateValueList on the matching child turns the group's ReferGroupName and
                    ' ReferPossibleLevel into the single string returned to the caller.
                    ' GetControlType is called here rather than before the Select, so the cast,
                    ' and any InvalidCastException, happens only for a matching type.
                    strSetting = GetControlType(objControl).ctlReferLevel01.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    ' Clears the local reference only. The group entry itself stays in
                    ' objOriginalReferLicenceSetting's list.
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel02
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("2")
                    strSetting = GetControlType(objControl).ctlReferLevel02.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel03
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("3")
                    strSetting = GetControlType(objControl).ctlReferLevel03.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel04
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("4")
                    strSetting = GetControlType(objControl).ctlReferLevel04.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel05
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("5")
                    strSetting = GetControlType(objControl).ctlReferLevel05.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel06
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("6")
                    strSetting = GetControlType(objControl).ctlReferLevel06.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel07
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("7")
                    strSetting = GetControlType(objControl).ctlReferLevel07.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel08
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("8")
                    strSetting = GetControlType(objControl).ctlReferLevel08.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel09
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("9")
                    strSetting = GetControlType(objControl).ctlReferLevel09.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel10
                    ' This is the first two-digit index. From here on the string index reads
                    ' exactly like the level number, for example "15" for ctlReferLevel15.
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("10")
                    strSetting = GetControlType(objControl).ctlReferLevel10.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel11
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("11")
                    strSetting = GetControlType(objControl).ctlReferLevel11.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel12
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("12")
                    strSetting = GetControlType(objControl).ctlReferLevel12.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel13
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("13")
                    strSetting = GetControlType(objControl).ctlReferLevel13.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel14
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("14")
                    strSetting = GetControlType(objControl).ctlReferLevel14.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel15
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("15")
                    strSetting = GetControlType(objControl).ctlReferLevel15.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel16
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("16")
                    strSetting = GetControlType(objControl).ctlReferLevel16.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel17
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("17")
                    strSetting = GetControlType(objControl).ctlReferLevel17.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel18
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("18")
                    strSetting = GetControlType(objControl).ctlReferLevel18.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel19
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("19")
                    strSetting = GetControlType(objControl).ctlReferLevel19.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

                Case CConst.TypeAdminSetting.ctlReferLevel20
                    Dim objReferLicenceGroup As CReferLicenceGroup = objOriginalReferLicenceSetting.ReferLicenceGroupList.GetItemByIndex("20")
                    strSetting = GetControlType(objControl).ctlReferLevel20.CreateValueList(objReferLicenceGroup.ReferGroupName, objReferLicenceGroup.ReferPossibleLevel)
                    objReferLicenceGroup = Nothing

            End Select
            ' The result is exactly the child's CreateValueList output, or "" for an unmatched
            ' type.
            Return strSetting
        End Function

        ''' <summary>対象パネルの表示開始処理</summary>
        ''' <param name="objControl">対象となるコントロール</param>
        ''' <param name="enmType">表示させたいタイプ</param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel( _
                ByVal objControl As Control, _
                ByVal enmType As CConst.TypeAdminSetting _
                )
            ' Casts first, so a control of another type throws before any child's visibility
            ' changes.
            Dim objMfpRefer As MfpReferGroupSetting = _
                GetControlType(objControl)

            'タイプに応じて表示するコントロールを決定する
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlReferLevel01
                    ' Only the selected child is made visible, and the method never sets a child
                    ' to hidden. Children shown by earlier calls stay visible: calling with level
                    ' 03 and then level 05 leaves both shown.
                    objMfpRefer.ctlReferLevel01.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel02
                    objMfpRefer.ctlReferLevel02.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel03
                    objMfpRefer.ctlReferLevel03.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel04
                    objMfpRefer.ctlReferLevel04.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel05
                    objMfpRefer.ctlReferLevel05.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel06
                    objMfpRefer.ctlReferLevel06.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel07
                    objMfpRefer.ctlReferLevel07.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel08
                    objMfpRefer.ctlReferLevel08.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel09
                    objMfpRefer.ctlReferLevel09.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel10
                    objMfpRefer.ctlReferLevel10.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel11
                    objMfpRefer.ctlReferLevel11.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel12
                    objMfpRefer.ctlReferLevel12.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel13
                    objMfpRefer.ctlReferLevel13.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel14
                    objMfpRefer.ctlReferLevel14.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel15
                    objMfpRefer.ctlReferLevel15.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel16
                    objMfpRefer.ctlReferLevel16.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel17
                    objMfpRefer.ctlReferLevel17.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel18
                    objMfpRefer.ctlReferLevel18.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel19
                    objMfpRefer.ctlReferLevel19.Visible = True

                Case CConst.TypeAdminSetting.ctlReferLevel20
                    objMfpRefer.ctlReferLevel20.Visible = True

            End Select
            ' Clears the local reference. An unmatched enmType reaches this line having changed
            ' nothing.
            objMfpRefer = Nothing

        End Sub

        ''' <summary>コントロール値からオブジェクトへの変換処理</summary>
        ''' <param name="objControl">元となるコントロール</param>
        ''' <param name="objReferLicenceSetting">格納する対象のオブジェクト</param>
        Public Shared Sub GUIToObject( _
                ByVal objControl As Control, _
                ByRef objReferLicenceSetting As CReferLicenceSetting _
                )
            ' Hands the whole transfer to the panel's own GUIToObject, passing the setting ByRef.
            ' Whatever that method assigns to its parameter therefore reaches the caller's
            ' variable. No enmType is taken, so which values are copied is decided entirely by the
            ' panel's method.
            GetControlType(objControl).GUIToObject(objReferLicenceSetting)
        End Sub

        ''' <summary>
        ''' Control Initialize
        ''' </summary>
        ''' <param name="objControl">制御したいコントロール</param>
        ''' <param name="objParameterInfo">select用XMLデータ</param>
        Public Shared Sub InitControl( _
                ByVal objControl As Control, _
                ByVal objParameterInfo As CParameterInfo _
                )
            ' The cast happens once, then all twenty children are initialised in order from 01 to
            ' 20. The item list from CAdmin.GetReferLevelItemList is fetched a single time before
            ' those calls.
            Dim objMfpRefer As MfpReferGroupSetting = _
                GetControlType(objControl)

            'コンボボックスへのデータ設定
            Dim objItemList As ArrayList = CAdmin.GetReferLevelItemList()

            '参照権限名称
            objMfpRefer.ctlReferLevel01.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel01), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            ' Each child gets its own ArrayList.Clone of the shared item list. Clone is a shallow
            ' copy: adding or removing entries in one child's list does not show in another's, but
            ' the item objects inside are still shared references.
            objMfpRefer.ctlReferLevel02.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel02), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            ' Apart from the definition item and the list copy, every level gets the same
            ' arguments. These are the TextBox input type, the panel's single ToolTip1, the same
            ' objParameterInfo, CConst.IsReadOnly.No and CConst.DoDispValueOnSpread.Yes.
            objMfpRefer.ctlReferLevel03.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel03), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel04.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel04), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel05.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel05), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel06.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel06), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel07.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel07), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel08.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel08), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel09.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel09), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel10.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel10), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel11.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel11), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel12.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel12), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel13.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel13), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel14.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel14), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel15.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel15), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel16.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel16), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel17.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel17), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel18.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel18), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            objMfpRefer.ctlReferLevel19.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel19), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            ' This is the last of the twenty calls. A new level needs a matching call here, as
            ' well as a new case in each Select above.
            objMfpRefer.ctlReferLevel20.InitControl( _
                GetDefineItem(CConst.TypeAdminSetting.ctlReferLevel20), _
                CType(objItemList.Clone(), ArrayList), _
                PsaInputText.ControlType.TextBox, _
                objMfpRefer.ToolTip1, _
                objParameterInfo, _
                CConst.IsReadOnly.No, _
                CConst.DoDispValueOnSpread.Yes)

            ' Drops only the local reference once all children have been initialised. The panel is
            ' not changed by this line.
            objMfpRefer = Nothing

        End Sub

        ''' <summary>
        ''' 定義クラスのオブジェクト返却処理
        ''' </summary>
        ''' <returns>定義クラスのオブジェクト</returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem( _
                ByVal enmType As CConst.TypeAdminSetting _
                ) As Define.Objects.Defines.Parameter.CDefineItem

            'パラメータデータの定義ファイルからキーにあたるデータを取得する
            Dim objDefineItem As DevicePermanentSetting.Parameter.ReferLicence.CReferLicenceGroup = _
                Define.Validater.DefDevicePermanentSetting_ReferLicence.ReferLicenceGroupList.ReferLicenceGroup

            ' Reads the ReferLicenceGroup definition from
            ' Define.Validater.DefDevicePermanentSetting_ReferLicence and returns its
            ' ReferGroupName item. InitControl passes that item as the first argument to each
            ' child's InitControl.
            Return objDefineItem.ReferGroupName

        End Function

#End Region 'Method

    End Class 'End Of Class CReferGroupSetting
End Namespace 'NameSpace
