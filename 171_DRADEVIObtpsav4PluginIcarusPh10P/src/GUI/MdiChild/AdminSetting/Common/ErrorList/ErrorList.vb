' Holds validation errors for the device administration screens and moves settings between device
' data objects and three settings forms. CErrorItem records one error against an admin-setting
' type and an item index. CErrorItemCollection stores these errors, finds the first one for a type
' and index, and flags a tree node as Error when any stored item maps to it. CAdminSetting,
' CAppKeySetting and CAppSetting each cast a plain Control to their own form type, then route a
' TypeAdminSetting value to the matching child control to read its value or text, return the
' control itself, or make it visible. Their GetDefaultData methods read the same setting from a
' CDeviceAdminSetting instead, GUIToObject hands the form's contents back into that object, and
' InitControl sets up the child controls and their item lists.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Utility.CommonTextUtility
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.SdkUtility.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.SdkUtility.Card
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Card

Namespace GUI.MdiChild.AdminSetting.Common.ErrorList

    ''' <summary>
    ''' One error record: the setting type it belongs to, the item position within that type, a
    ''' resource code and a detail message. Both strings start empty, so a new item never returns
    ''' Nothing from them.
    ''' </summary>
    Public Class CErrorItem

        Private myAdminType As CConst.TypeAdminSetting
        ''' <summary>
        ''' Position within a repeated setting. IsFoundError compares it with its intArrayPoint
        ''' argument, and GetEditFlag passes it with AdminType to CControl.GetTreeType.
        ''' </summary>
        Private myItemIndex As Integer
        Private myResourceCode As String = ""
        Private myDetailMessage As String = ""

        Public Property AdminType() As CConst.TypeAdminSetting
            Get
                Return myAdminType
            End Get
            Set(ByVal value As CConst.TypeAdminSetting)
                myAdminType = value
            End Set
        End Property

        Public Property ItemIndex() As Integer
            Get
                Return myItemIndex
            End Get
            Set(ByVal value As Integer)
                myItemIndex = value
            End Set
        End Property

        Public Property ResourceCode() As String
            Get
                Return myResourceCode
            End Get
            Set(ByVal value As String)
                myResourceCode = value
            End Set
        End Property

        Public Property DetailMessage() As String
            Get
                Return myDetailMessage
            End Get
            Set(ByVal value As String)
                myDetailMessage = value
            End Set
        End Property

        ''' <summary>
        ''' Copies the four members field by field into a new item. The members are an enum, an
        ''' Integer and two immutable Strings, so the copy shares no changeable state with the
        ''' original.
        ''' </summary>
        Public Function Copy() As CErrorItem
            Dim objItem As New CErrorItem
            With objItem
                .AdminType = AdminType
                .ItemIndex = ItemIndex
                .ResourceCode = ResourceCode
                .DetailMessage = DetailMessage
            End With
            Return objItem
        End Function

    End Class

    ''' <summary>
    ''' Typed wrapper over the inner List of CollectionBase. Each accessor only casts or forwards,
    ''' so insertion order is also the order in which IsFoundError and GetEditFlag search.
    ''' </summary>
    Public Class CErrorItemCollection
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CErrorItem
            Get
                ' CType throws InvalidCastException if something other than a CErrorItem was
                ' stored through the untyped IList. An index outside 0 to Count-1 raises
                ' ArgumentOutOfRangeException from the inner list.
                Return CType(List(index), CErrorItem)
            End Get
            Set(ByVal value As CErrorItem)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position at which the inner list placed the item.
        ''' </summary>
        Public Function Add(ByVal value As CErrorItem) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains locate items through Object.Equals. CErrorItem does not
        ''' override it, so they match only the same instance, not a separate item with equal
        ''' fields.
        ''' </summary>
        Public Function IndexOf(ByVal value As CErrorItem) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Inserting shifts later items one place along, which also moves them later in the search
        ''' order.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CErrorItem)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CErrorItem)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CErrorItem) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Each item is copied with CErrorItem.Copy, so changing an item in the copy leaves the
        ''' original collection untouched. An empty collection yields an empty copy.
        ''' </summary>
        Public Function Copy() As CErrorItemCollection
            Dim objCopy As New CErrorItemCollection
            For intIndex As Integer = 0 To Count - 1
                objCopy.Add(Me(intIndex).Copy())
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' Compares position by position. Nothing or a different Count returns False at once. Items
        ''' are compared with Object.Equals, which for CErrorItem means the same instance. Two
        ''' collections built from separate items with equal fields therefore compare unequal, and a
        ''' collection matches its own Copy only when both are empty.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CErrorItemCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Count Then
                Return False
            End If
            For intIndex As Integer = 0 To Count - 1
                If Not objInfo(intIndex).Equals(Me(intIndex)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Searches in insertion order and stops at the first item whose AdminType matches and
        ''' whose ItemIndex equals intArrayPoint; -1 matches any index. On a hit, both ByRef strings
        ''' receive the item's values and True is returned. Example: with items (ctlAppKey1, 0) and
        ''' (ctlAppKey1, 2), intArrayPoint 2 returns the second item and -1 returns the first.
        ''' </summary>
        Public Function IsFoundError(ByVal enmAdminType As CConst.TypeAdminSetting, ByRef strResource As String, _
                                     ByRef strDetailMessage As String, ByVal intArrayPoint As Integer) As Boolean
            Dim blnFound As Boolean = False
            ' strResource is cleared first, so a miss returns an empty resource. strDetailMessage
            ' is written only on a hit; otherwise it keeps whatever the caller passed in.
            strResource = ""
            For intIndex As Integer = 0 To Count - 1
                Dim objItem As CErrorItem = Me(intIndex)
                ' Or evaluates both comparisons. Both are plain integer tests, so the outcome
                ' matches OrElse.
                If objItem.AdminType = enmAdminType AndAlso (intArrayPoint = -1 Or intArrayPoint = objItem.ItemIndex) Then
                    strResource = objItem.ResourceCode
                    strDetailMessage = objItem.DetailMessage
                    blnFound = True
                    Exit For
                End If
                objItem = Nothing
            Next
            Return blnFound
        End Function

        ''' <summary>
        ''' Returns Error as soon as any stored item maps to the given tree node type, via
        ''' CControl.GetTreeType on its type and index. With no such item, or an empty collection,
        ''' the result stays Normal.
        ''' </summary>
        Public Function GetEditFlag(ByVal enmTreeNodeType As CIcarusPh10PluginTypes.FunctionTreeNodeType) As CEnumDefine.EEditFlag
            Dim enmEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Normal
            For intIndex As Integer = 0 To Count - 1
                Dim objItem As CErrorItem = Me(intIndex)
                If CControl.GetTreeType(objItem.AdminType, objItem.ItemIndex) = enmTreeNodeType Then
                    enmEditFlag = CEnumDefine.EEditFlag.Error
                    Exit For
                End If
                objItem = Nothing
            Next
            Return enmEditFlag
        End Function

    End Class

End Namespace

Namespace GUI.MdiChild.AdminSetting.Common.Process

    ''' <summary>
    ''' Mapper for the MfpAdminSetting form and its six fields: device name, serial number,
    ''' location, and the admin's name, phone and email. Every public method receives the form as a
    ''' plain Control and casts it first.
    ''' </summary>
    Public Class CAdminSetting

#Region "構造体/クラス/メソッド部品"

#Region "設定値取得"
        ''' <summary>
        ''' CType on a reference type throws InvalidCastException when the Control is not an
        ''' MfpAdminSetting, so every caller must pass that form. A Nothing argument passes through
        ''' as Nothing and fails on the first member access.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpAdminSetting
            Return CType(objControl, MfpAdminSetting)
        End Function

        ''' <summary>
        ''' Reads a field through its control's GetValue. A type outside the six cases returns an
        ''' empty string rather than an error.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strValue As String = ""

            Dim objvControl As MfpAdminSetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlDeviceName
                    strValue = objvControl.ctlDeviceName.GetValue()

                Case CConst.TypeAdminSetting.ctlSerialNumber
                    strValue = objvControl.ctlSerialNumber.GetValue()

                Case CConst.TypeAdminSetting.ctlLocation
                    strValue = objvControl.ctlLocation.GetValue()

                Case CConst.TypeAdminSetting.ctlAdminName
                    strValue = objvControl.ctlAdminName.GetValue()

                Case CConst.TypeAdminSetting.ctlAdminPhone
                    strValue = objvControl.ctlAdminPhone.GetValue()

                Case CConst.TypeAdminSetting.ctlAdminEmail
                    strValue = objvControl.ctlAdminEmail.GetValue()

            End Select

            objvControl = Nothing

            Return strValue

        End Function

        ''' <summary>
        ''' Same routing as GetDisplayData, but it reads each control's GetText, so the two methods
        ''' can return different strings for one field. Unknown types again give an empty string.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strValue As String = ""
            Dim objvControl As MfpAdminSetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlDeviceName
                    strValue = objvControl.ctlDeviceName.GetText()

                Case CConst.TypeAdminSetting.ctlSerialNumber
                    strValue = objvControl.ctlSerialNumber.GetText()

                Case CConst.TypeAdminSetting.ctlLocation
                    strValue = objvControl.ctlLocation.GetText()

                Case CConst.TypeAdminSetting.ctlAdminName
                    strValue = objvControl.ctlAdminName.GetText()

                Case CConst.TypeAdminSetting.ctlAdminPhone
                    strValue = objvControl.ctlAdminPhone.GetText()

                Case CConst.TypeAdminSetting.ctlAdminEmail
                    strValue = objvControl.ctlAdminEmail.GetText()

            End Select

            objvControl = Nothing

            Return strValue

        End Function

        ''' <summary>
        ''' Returns the child control for a field so callers can work on it directly. For a type
        ''' outside the six cases it falls through to Nothing.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objvControl As MfpAdminSetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlDeviceName
                    Return objvControl.ctlDeviceName

                Case CConst.TypeAdminSetting.ctlSerialNumber
                    Return objvControl.ctlSerialNumber

                Case CConst.TypeAdminSetting.ctlLocation
                    Return objvControl.ctlLocation

                Case CConst.TypeAdminSetting.ctlAdminName
                    Return objvControl.ctlAdminName

                Case CConst.TypeAdminSetting.ctlAdminPhone
                    Return objvControl.ctlAdminPhone

                Case CConst.TypeAdminSetting.ctlAdminEmail
                    Return objvControl.ctlAdminEmail

            End Select
            objvControl = Nothing
            Return Nothing

        End Function
        ''' <summary>
        ''' Reads the stored value from the device object rather than from the form. Device name and
        ''' location come from the user-contact block of the general device info, and serial number
        ''' from the general info itself. The three admin fields come from the permanent admin
        ''' setting. The With block dereferences objOriginalDeviceAdminSetting, so it must not be
        ''' Nothing; unknown types give an empty string.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                                  ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String

            Dim strValue As String = ""
            With objOriginalDeviceAdminSetting
                Select Case enmType

                    Case CConst.TypeAdminSetting.ctlDeviceName
                        strValue = .DeviceDetailInfo.DeviceGeneralInfo.UserContanct.Name

                    Case CConst.TypeAdminSetting.ctlSerialNumber
                        strValue = .DeviceDetailInfo.DeviceGeneralInfo.SerialNumber

                    Case CConst.TypeAdminSetting.ctlLocation
                        strValue = .DeviceDetailInfo.DeviceGeneralInfo.UserContanct.Location

                    Case CConst.TypeAdminSetting.ctlAdminName
                        strValue = .PermanentSetting.Admin.Name

                    Case CConst.TypeAdminSetting.ctlAdminPhone
                        strValue = .PermanentSetting.Admin.InternalTelephone

                    Case CConst.TypeAdminSetting.ctlAdminEmail
                        strValue = .PermanentSetting.Admin.Address

                End Select
            End With

            Return strValue

        End Function

#End Region

#Region "パネル表示"
        ''' <summary>
        ''' Only ever turns the chosen control on and never hides the others, so any field shown by
        ''' an earlier call stays visible.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objvControl As MfpAdminSetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlDeviceName
                    objvControl.ctlDeviceName.Visible = True

                Case CConst.TypeAdminSetting.ctlSerialNumber
                    objvControl.ctlSerialNumber.Visible = True

                Case CConst.TypeAdminSetting.ctlLocation
                    objvControl.ctlLocation.Visible = True

                Case CConst.TypeAdminSetting.ctlAdminName
                    objvControl.ctlAdminName.Visible = True

                Case CConst.TypeAdminSetting.ctlAdminPhone
                    objvControl.ctlAdminPhone.Visible = True

                Case CConst.TypeAdminSetting.ctlAdminEmail
                    objvControl.ctlAdminEmail.Visible = True

            End Select
            objvControl = Nothing
        End Sub
#End Region

#Region "オブジェクト変換"
        ''' <summary>
        ''' GUIよりオブジェクトへ変換
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)

            ' The form's own GUIToObject does the work. objDeviceAdminSetting is passed on ByRef,
            ' so the caller's variable reflects anything that method assigns to it.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub
#End Region

#Region "コントロール初期化処理"
        ''' <summary>
        ''' Sets up each of the six child controls in turn. Each gets its definition item from
        ''' GetDefineItem, an input style, the form's shared ToolTip1 and the parameter info, and
        ''' all six receive DoDispValueOnSpread.Yes.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)

            Dim objvControl As MfpAdminSetting = GetControlType(objControl)

            objvControl.ctlDeviceName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDeviceName), _
                                                  GUI.UserComponent.PsaInputText.ControlType.TextBox, _
                                                  objvControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                  CConst.DoDispValueOnSpread.Yes)

            ' Serial number is the only field marked read-only. It is shown as a label and gets no
            ' definition item, because GetDefineItem returns Nothing for it.
            objvControl.ctlSerialNumber.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSerialNumber), _
                                                  GUI.UserComponent.PsaInputText.ControlType.Label, _
                                                  objvControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.Yes, _
                                                  CConst.DoDispValueOnSpread.Yes)

            objvControl.ctlLocation.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLocation), _
                                                          GUI.UserComponent.PsaInputText.ControlType.TextBox, _
                                                          objvControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                          CConst.DoDispValueOnSpread.Yes)

            ' Admin name uses the Label style together with IsReadOnly.No.
            objvControl.ctlAdminName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAdminName), _
                                                  GUI.UserComponent.PsaInputText.ControlType.Label, _
                                                  objvControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                  CConst.DoDispValueOnSpread.Yes)

            ' Phone uses the PhoneNumberBox style; device name, location and email use TextBox.
            objvControl.ctlAdminPhone.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAdminPhone), _
                                                          GUI.UserComponent.PsaInputText.ControlType.PhoneNumberBox, _
                                                          objvControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                          CConst.DoDispValueOnSpread.Yes)

            objvControl.ctlAdminEmail.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAdminEmail), _
                                                          GUI.UserComponent.PsaInputText.ControlType.TextBox, _
                                                          objvControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                          CConst.DoDispValueOnSpread.Yes)

            objvControl = Nothing

        End Sub

        ''' <summary>
        ''' Maps each field to its entry in the device-info or permanent-admin define tables. The
        ''' serial number and any unlisted type return Nothing.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            Select Case enmType

                Case CConst.TypeAdminSetting.ctlDeviceName
                    Return DefDeviceInfoDetail_System.UserContact.Name

                Case CConst.TypeAdminSetting.ctlSerialNumber
                    Return Nothing

                Case CConst.TypeAdminSetting.ctlLocation
                    Return DefDeviceInfoDetail_System.UserContact.Location

                Case CConst.TypeAdminSetting.ctlAdminName
                    Return DefDevicePermanentSetting_Admin.Name

                Case CConst.TypeAdminSetting.ctlAdminPhone
                    Return DefDevicePermanentSetting_Admin.InternalTelephone

                Case CConst.TypeAdminSetting.ctlAdminEmail
                    Return DefDevicePermanentSetting_Admin.Address

            End Select
            Return Nothing
        End Function

#End Region

#End Region

    End Class

    ''' <summary>
    ''' Mapper for the MfpAppKeySetting form and its four application-key controls. It uses the same
    ''' cast-then-route pattern as CAdminSetting, plus device checks that feed the item lists built
    ''' for the keys.
    ''' </summary>
    Public Class CAppKeySetting

#Region "構造体/クラス/メソッド部品"

#Region "設定値取得"
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpAppKeySetting
            Return CType(objControl, MfpAppKeySetting)
        End Function

        ''' <summary>
        ''' Reads a key's value through GetValue. Types other than the four keys yield an empty
        ''' string.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strValue As String = ""

            Dim objvControl As MfpAppKeySetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlAppKey1
                    strValue = objvControl.ctlAppKey1.GetValue()

                Case CConst.TypeAdminSetting.ctlAppKey2
                    strValue = objvControl.ctlAppKey2.GetValue()

                Case CConst.TypeAdminSetting.ctlAppKey3
                    strValue = objvControl.ctlAppKey3.GetValue()

                Case CConst.TypeAdminSetting.ctlAppKey4
                    strValue = objvControl.ctlAppKey4.GetValue()

            End Select

            objvControl = Nothing

            Return strValue

        End Function

        ''' <summary>
        ''' Text counterpart of GetDisplayData, reading each key control's GetText instead of
        ''' GetValue.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strValue As String = ""
            Dim objvControl As MfpAppKeySetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlAppKey1
                    strValue = objvControl.ctlAppKey1.GetText()

                Case CConst.TypeAdminSetting.ctlAppKey2
                    strValue = objvControl.ctlAppKey2.GetText()

                Case CConst.TypeAdminSetting.ctlAppKey3
                    strValue = objvControl.ctlAppKey3.GetText()

                Case CConst.TypeAdminSetting.ctlAppKey4
                    strValue = objvControl.ctlAppKey4.GetText()

            End Select

            objvControl = Nothing

            Return strValue

        End Function

        ''' <summary>
        ''' Returns the key's control, or Nothing for any other type.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objvControl As MfpAppKeySetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlAppKey1
                    Return objvControl.ctlAppKey1

                Case CConst.TypeAdminSetting.ctlAppKey2
                    Return objvControl.ctlAppKey2

                Case CConst.TypeAdminSetting.ctlAppKey3
                    Return objvControl.ctlAppKey3

                Case CConst.TypeAdminSetting.ctlAppKey4
                    Return objvControl.ctlAppKey4

            End Select
            objvControl = Nothing
            Return Nothing

        End Function

        ''' <summary>
        ''' The stored value for a key is the string form of its key setting. When that string is
        ''' OpenapiAppliAndIws, the matching application ID is returned instead. Example: a Key3
        ''' whose string form is OpenapiAppliAndIws returns ApplicationId3, while any other Key3
        ''' returns its own text. Non-key types return an empty string.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String

            Dim strValue As String = ""
            ' Reached through the permanent panel setting, so objOriginalDeviceAdminSetting and
            ' its Panel chain must be populated before the call.
            Dim objAppKey As CApplicationKey = objOriginalDeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
            'OpenapiAppまたはWebBrowserアプリの場合
            Select Case enmType

                Case CConst.TypeAdminSetting.ctlAppKey1
                    strValue = objAppKey.Key1.ToString
                    ' String.Equals with one string argument is an exact, case-sensitive ordinal
                    ' comparison.
                    If strValue.Equals("OpenapiAppliAndIws") Then
                        Return objAppKey.ApplicationId1
                    End If

                Case CConst.TypeAdminSetting.ctlAppKey2
                    strValue = objAppKey.Key2.ToString
                    If strValue.Equals("OpenapiAppliAndIws") Then
                        Return objAppKey.ApplicationId2
                    End If

                Case CConst.TypeAdminSetting.ctlAppKey3
                    strValue = objAppKey.Key3.ToString
                    If strValue.Equals("OpenapiAppliAndIws") Then
                        Return objAppKey.ApplicationId3
                    End If

                Case CConst.TypeAdminSetting.ctlAppKey4
                    strValue = objAppKey.Key4.ToString
                    If strValue.Equals("OpenapiAppliAndIws") Then
                        Return objAppKey.ApplicationId4
                    End If

            End Select
            objAppKey = Nothing
            Return strValue

        End Function

#End Region

#Region "パネル表示"
        ''' <summary>
        ''' Like its CAdminSetting counterpart, it only shows the chosen key control and never hides
        ''' one.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objvControl As MfpAppKeySetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlAppKey1
                    objvControl.ctlAppKey1.Visible = True

                Case CConst.TypeAdminSetting.ctlAppKey2
                    objvControl.ctlAppKey2.Visible = True

                Case CConst.TypeAdminSetting.ctlAppKey3
                    objvControl.ctlAppKey3.Visible = True

                Case CConst.TypeAdminSetting.ctlAppKey4
                    objvControl.ctlAppKey4.Visible = True

            End Select
            objvControl = Nothing
        End Sub
#End Region

#Region "オブジェクト変換"
        ''' <summary>
        ''' GUIよりオブジェクトへ変換
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)

            ' The form itself writes its contents back. The ByRef parameter lets that method
            ' replace the caller's object.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub
#End Region

#Region "コントロール初期化処理"
        ''' <summary>
        ''' Works out three device capabilities once, then gives all four key controls an item list
        ''' built from the same inputs. Those inputs are the web-browser function bit, the voice,
        ''' OpenAPI and slide-panel flags, the name of the first OpenAPI app list, and the device
        ''' itself. Nothing is passed in place of a definition item.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)

            Dim blnIsVoice As Boolean = IsVoice(objDevice)
            Dim blnIsOpenapiAppli As Boolean = IsOpenapiAppli(objDevice)
            Dim blnIsSlidPanel As Boolean = IsSlid(objDevice)

            ' Each of the four calls below reads OpenapiAppList(0), so the device's OpenAPI app
            ' list must hold at least one entry or the index fails.
            Dim objvControl As MfpAppKeySetting = GetControlType(objControl)

            'Native AppList
            objvControl.ctlAppKey1.InitControl(Nothing, Utility.CAdmin.GetAppKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser,
                                                                                        blnIsVoice,
                                                                                        blnIsOpenapiAppli,
                                                                                        objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName,
                                                                                        blnIsSlidPanel,
                                                                                        objDevice), objvControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objvControl.ctlAppKey2.InitControl(Nothing, Utility.CAdmin.GetAppKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser,
                                                                                        blnIsVoice,
                                                                                        blnIsOpenapiAppli,
                                                                                        objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName,
                                                                                        blnIsSlidPanel,
                                                                                        objDevice), objvControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objvControl.ctlAppKey3.InitControl(Nothing, Utility.CAdmin.GetAppKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser,
                                                                                        blnIsVoice,
                                                                                        blnIsOpenapiAppli,
                                                                                        objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName,
                                                                                        blnIsSlidPanel,
                                                                                        objDevice), objvControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objvControl.ctlAppKey4.InitControl(Nothing, Utility.CAdmin.GetAppKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser,
                                                                                        blnIsVoice,
                                                                                        blnIsOpenapiAppli,
                                                                                        objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName,
                                                                                        blnIsSlidPanel,
                                                                                        objDevice), objvControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objvControl = Nothing
        End Sub

#Region "音声アプリの有無"
        ''' <summary>
        ''' 音声アプリの有無を返す
        ''' </summary>
        ''' <returns>True:音声アプリあり、False:音声アプリなし</returns>
        ''' <remarks></remarks>
        Private Shared Function IsVoice(ByVal objDevice As CDevice) As Boolean
            ' Voice support needs both the function-enable bit for voice guidance and the
            ' voice-data extension. And evaluates both properties before combining them.
            If objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsVoiceGuidance And _
                   objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsVoiceData Then
                Return True
            End If
            Return False
        End Function
#End Region

#Region "OpenApi/IWSアプリケーションの有無"
        ''' <summary>
        ''' OpenApi/IWSアプリケーションの有無
        ''' </summary>
        ''' <param name="objDevice"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsOpenapiAppli(ByVal objDevice As CDevice) As Boolean
            ' Any entry in the panel's OpenAPI application entry list counts; an empty list gives
            ' False.
            If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList.Count > 0 Then
                Return True
            End If
            Return False
        End Function
#End Region

#Region "スライドコピーパネルの有無"
        ''' <summary>
        ''' スライドコピーパネルの有無を返す
        ''' </summary>
        ''' <param name="objDevice"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsSlid(ByVal objDevice As CDevice) As Boolean
            ' Taken directly from the device's support-function flag for a slide panel.
            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSlidePanel Then
                Return True
            End If
            Return False
        End Function
#End Region
#End Region

#End Region

    End Class

    ''' <summary>
    ''' Mapper for the MfpAppSetting form, which has a single application-group control. Its default
    ''' value is looked up by the position held in that control's Tag.
    ''' </summary>
    Public Class CAppSetting

#Region "構造体/クラス/メソッド部品"

#Region "設定値取得"
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpAppSetting
            Return CType(objControl, MfpAppSetting)
        End Function

        ''' <summary>
        ''' Only ctlAppSetting is handled; any other type gives an empty string.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strValue As String = ""

            Dim objvControl As MfpAppSetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlAppSetting
                    strValue = objvControl.ctlAppSetting.GetValue()

            End Select

            objvControl = Nothing

            Return strValue

        End Function

        ''' <summary>
        ''' Same single case as GetDisplayData, but it reads GetText.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strValue As String = ""
            Dim objvControl As MfpAppSetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlAppSetting
                    strValue = objvControl.ctlAppSetting.GetText()

            End Select

            objvControl = Nothing

            Return strValue

        End Function

        ''' <summary>
        ''' Returns ctlAppSetting for its own type, or Nothing for any other.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objvControl As MfpAppSetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlAppSetting
                    Return objvControl.ctlAppSetting

            End Select
            objvControl = Nothing
            Return Nothing

        End Function

        ''' <summary>
        ''' When a Tag is present, its text is converted with CInt and used as an index into the
        ''' panel's group-affiliation app list. That entry's AppGroupIndex becomes the result.
        ''' Example: Tag "1" returns the AppGroupIndex of entry 1. A missing Tag gives an empty
        ''' string, and a non-numeric Tag makes CInt throw InvalidCastException.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String

            Dim strValue As String = ""
            Dim objAppGroups As CGroupAffiliationAppList = objOriginalDeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlAppSetting
                    Dim intAppGroupIndex As Integer = 0
                    Dim strAppGroupName As String = String.Empty
                    If Not objControl.Tag Is Nothing Then
                        Integer.TryParse(objControl.Tag.ToString(), intAppGroupIndex)
                        strValue = objAppGroups(CInt(objControl.Tag.ToString())).AppGroupIndex
                    End If

            End Select

            objAppGroups = Nothing

            Return strValue

        End Function

#End Region

#Region "パネル表示"
        ''' <summary>
        ''' Shows ctlAppSetting only; no control is hidden.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objvControl As MfpAppSetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlAppSetting
                    objvControl.ctlAppSetting.Visible = True

            End Select

            objvControl = Nothing
        End Sub
#End Region

#Region "オブジェクト変換"
        ''' <summary>
        ''' GUIよりオブジェクトへ変換
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)

            ' The form does the conversion itself, and the ByRef parameter lets it replace the
            ' caller's object.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub
#End Region

#Region "コントロール初期化処理"
        ''' <summary>
        ''' Builds the group list from the device's OpenAPI app-group list, passing True as the
        ''' first argument. That list goes to the single ctlAppSetting control together with the
        ''' form's ToolTip1 and the parameter info, with Nothing in place of a definition item.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)

            Dim objAppGroup As ArrayList

            objAppGroup = Utility.CAdmin.GetAppGroupItemList(True, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList)

            Dim objvControl As MfpAppSetting = GetControlType(objControl)

            objvControl.ctlAppSetting.InitControl(Nothing, objAppGroup, objvControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objvControl = Nothing

        End Sub

#Region "音声アプリの有無"
        ''' <summary>
        ''' 音声アプリの有無を返す
        ''' </summary>
        ''' <returns>True:音声アプリあり、False:音声アプリなし</returns>
        ''' <remarks></remarks>
        Private Shared Function IsVoice(ByVal objDevice As CDevice) As Boolean
            ' Same two-flag test as CAppKeySetting.IsVoice: True only when both voice guidance and
            ' voice data are set.
            If objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsVoiceGuidance And _
                   objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsVoiceData Then
                Return True
            End If
            Return False
        End Function
#End Region

#Region "OpenApi/IWSアプリケーションの有無"
        ''' <summary>
        ''' OpenApi/IWSアプリケーションの有無
        ''' </summary>
        ''' <param name="objDevice"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsOpenapiAppli(ByVal objDevice As CDevice) As Boolean
            ' True when the OpenAPI application entry list has at least one entry.
            If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList.Count > 0 Then
                Return True
            End If
            Return False
        End Function
#End Region
#End Region

#End Region

    End Class

End Namespace
