' Static helpers that turn a CConst.TypeAdminSetting value into one child of an
' MfpRejectionSetting panel: an enable switch or one of five IP address ranges. Every public
' method first casts the Control it is given to MfpRejectionSetting, so callers must pass that
' panel type. Most methods then pick one child with a Select Case and read its value, read its
' text, return it, show it or build a default value for it. InitControl sets up all six children
' at once, using limits that GetDefineItem takes from DefDeviceInfoDetail_Filtering.Rejection.
' GUIToObject hands the whole panel to the device setting object rather than working on a single
' item.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent
Imports MfpRejectionSetting = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpRejectionSetting
Namespace GUI.MdiChild.AdminSetting.Common.Process.Network.IPFiltering
''' <summary>
''' Holds no fields and every member is Shared, so each call works only on the control and arguments
''' passed to it.
''' </summary>
Public Class CRejection


    ''' <summary>
    ''' コントロールをUI固有のコントロール型にキャストする
    ''' </summary>
    ''' <param name="objControl">対象のコントロール</param>
    ''' <returns>UI固有のコントロール型にキャストしたコントロール</returns>
    Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpRejectionSetting

        ' CType throws InvalidCastException when the control is another type, and a Nothing
        ' control passes through as Nothing, so the caller's first member access then fails.
        Return CType(objControl, MfpRejectionSetting)

    End Function

    ''' <summary>
    ''' 画面表示用の内部データを返します
    ''' </summary>
    ''' <param name="objControl">対象のコントロール</param>
    ''' <param name="enmType">対象の設定項目</param>
    ''' <returns>内部データ</returns>
    Public Shared Function GetDisplayData( _
                            ByVal objControl As System.Windows.Forms.Control, _
                            ByVal enmType As CConst.TypeAdminSetting) As String

        ' The caller gets this empty string for any setting type outside the six cases, because
        ' the Select has no Case Else.
        Dim strDisplayData As String = ""

        ' UI固有のコントロール型にキャスト
        Dim objRangeControl As MfpRejectionSetting = GetControlType(objControl)

        ' 対象の項目に従って処理を振り分ける
        Select Case enmType

            ' 許可設定
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                ' GetValue returns the child's internal value, whereas GetDisplayValue reads the
                ' same child through GetText to get the text shown on screen.
                strDisplayData = objRangeControl.ctlIPFilteringRejectionEnable.GetValue

            ' 範囲１ (1/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                ' Ranges 1 to 5 map one-to-one onto ctlIPFilteringRejectionRange1 to Range5. A
                ' sixth range would need a matching case here and in every sibling method,
                ' including InitControl and GetDefaultData.
                strDisplayData = objRangeControl.ctlIPFilteringRejectionRange1.GetValue

            ' 範囲２ (2/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                strDisplayData = objRangeControl.ctlIPFilteringRejectionRange2.GetValue

            ' 範囲３ (3/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                strDisplayData = objRangeControl.ctlIPFilteringRejectionRange3.GetValue

            ' 範囲４ (4/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                strDisplayData = objRangeControl.ctlIPFilteringRejectionRange4.GetValue

            ' 範囲５ (5/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                strDisplayData = objRangeControl.ctlIPFilteringRejectionRange5.GetValue

        End Select

        ' Clearing the local drops only this method's reference; the child control still belongs
        ' to the panel.
        objRangeControl = Nothing

        ' 戻り値をセット
        Return strDisplayData

    End Function

    ''' <summary>
    ''' 画面表示値を返します
    ''' </summary>
    ''' <param name="objControl">対象のコントロール</param>
    ''' <param name="enmType">対象の設定項目</param>
    ''' <returns>画面表示値</returns>
    Public Shared Function GetDisplayValue( _
                            ByVal objControl As System.Windows.Forms.Control, _
                            ByVal enmType As CConst.TypeAdminSetting) As String

        ' As in GetDisplayData, an unmatched setting type leaves this empty string as the result.
        Dim strDisplayValue As String = ""

        ' UI固有のコントロール型にキャスト
        Dim objRangeControl As MfpRejectionSetting = GetControlType(objControl)

        ' 対象の項目に従って処理を振り分ける
        Select Case enmType

            ' 許可設定
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                ' GetText gives the text shown to the user, which can differ from the GetValue
                ' result that GetDisplayData returns for the same child.
                strDisplayValue = objRangeControl.ctlIPFilteringRejectionEnable.GetText

            ' 範囲１ (1/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                strDisplayValue = objRangeControl.ctlIPFilteringRejectionRange1.GetText

            ' 範囲２ (2/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                strDisplayValue = objRangeControl.ctlIPFilteringRejectionRange2.GetText

            ' 範囲３ (3/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                strDisplayValue = objRangeControl.ctlIPFilteringRejectionRange3.GetText

            ' 範囲４ (4/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                strDisplayValue = objRangeControl.ctlIPFilteringRejectionRange4.GetText

            ' 範囲５ (5/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                strDisplayValue = objRangeControl.ctlIPFilteringRejectionRange5.GetText

        End Select

        objRangeControl = Nothing

        ' 戻り値をセット
        Return strDisplayValue

    End Function

    ''' <summary>
    ''' コントロールを返します
    ''' </summary>
    ''' <param name="objControl">対象のコントロール</param>
    ''' <param name="enmType">対象の設定項目</param>
    ''' <returns>コントロール</returns>
    Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, _
                                      ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control

        ' UI固有のコントロール型にキャスト
        Dim objMfpRejection As MfpRejectionSetting = GetControlType(objControl)

        ' 対象の項目に従って処理を振り分ける
        Select Case enmType
            ' 拒否許可設定
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                ' Returns a reference to the panel's own child, so anything the caller changes on
                ' it changes the control on screen.
                Return objMfpRejection.ctlIPFilteringRejectionEnable
                ' IP範囲(1/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                Return objMfpRejection.ctlIPFilteringRejectionRange1
                ' IP範囲(2/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                Return objMfpRejection.ctlIPFilteringRejectionRange2
                ' IP範囲(3/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                Return objMfpRejection.ctlIPFilteringRejectionRange3
                ' IP範囲(4/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                Return objMfpRejection.ctlIPFilteringRejectionRange4
                ' IP範囲(5/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                Return objMfpRejection.ctlIPFilteringRejectionRange5

            ' Unlike the string getters, an unmatched type yields Nothing here rather than an
            ' empty string, so callers must check the result before using it.
            Case Else
                objMfpRejection = Nothing
                Return Nothing

        End Select

    End Function

    ''' <summary>
    ''' デバイスデフォルト値を返します
    ''' </summary>
    ''' <param name="objOriginalDeviceAdminSetting">デバイス値管理オブジェクト</param>
    ''' <param name="enmType">対象の設定項目</param>
    ''' <param name="objControl">対象コントロール</param>
    ''' <returns>デバイスデフォルト値</returns>    
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                          ByVal enmType As CConst.TypeAdminSetting, _
                                          ByVal objControl As System.Windows.Forms.Control) As String

        ' Stays empty for an unmatched setting type, as in the other getters.
        Dim strDefaultData As String = ""

        ' UI固有のコントロール型にキャスト
        Dim objMfpRejection As MfpRejectionSetting = CType(objControl, MfpRejectionSetting)

        ' 格納値プロパティを作成し、元の値を格納
        Dim objRejection As Global.DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CRejection = objOriginalDeviceAdminSetting.NetworkSetting.IPFiltering.Rejection

        ' 対象の項目に従って処理を振り分ける
        Select Case enmType

            ' 拒否判定
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                ' The enable default is the Boolean IsEnable turned into text by ToString, giving
                ' "True" or "False". The ranges, by contrast, go through the range control's
                ' CreateValueList.
                strDefaultData = objRejection.IsEnable.ToString

            ' 範囲１ (1/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                ' Items are looked up by the string keys "1" to "5", matching the range number.
                ' GetItemByIndex is called twice, once for StartAddress and once for EndAddress,
                ' and CreateValueList joins that pair into one string.
                strDefaultData = objMfpRejection.ctlIPFilteringRejectionRange1.CreateValueList( _
                                        objRejection.GetItemByIndex("1").StartAddress, _
                                        objRejection.GetItemByIndex("1").EndAddress)

            ' 範囲２ (2/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                strDefaultData = objMfpRejection.ctlIPFilteringRejectionRange2.CreateValueList( _
                                        objRejection.GetItemByIndex("2").StartAddress, _
                                        objRejection.GetItemByIndex("2").EndAddress)

            ' 範囲３ (3/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                strDefaultData = objMfpRejection.ctlIPFilteringRejectionRange3.CreateValueList( _
                                        objRejection.GetItemByIndex("3").StartAddress, _
                                        objRejection.GetItemByIndex("3").EndAddress)

            ' 範囲４ (4/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                strDefaultData = objMfpRejection.ctlIPFilteringRejectionRange4.CreateValueList( _
                                        objRejection.GetItemByIndex("4").StartAddress, _
                                        objRejection.GetItemByIndex("4").EndAddress)

            ' 範囲５ (5/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                strDefaultData = objMfpRejection.ctlIPFilteringRejectionRange5.CreateValueList( _
                                        objRejection.GetItemByIndex("5").StartAddress, _
                                        objRejection.GetItemByIndex("5").EndAddress)

        End Select

        ' Only objRejection is cleared here; objMfpRejection is simply dropped when the method
        ' returns.
        objRejection = Nothing

        ' 戻り値をセット
        Return strDefaultData

    End Function

    ''' <summary>
    ''' コントロールを表示します
    ''' </summary>
    ''' <param name="objControl">対象のコントロール</param>
    ''' <param name="enmType">対象の設定項目</param>
    Public Shared Sub VisibleTargetPanel( _
                            ByVal objControl As System.Windows.Forms.Control, _
                            ByVal enmType As CConst.TypeAdminSetting)

        ' UI固有のコントロール型にキャスト
        Dim objSmtpSetting As MfpRejectionSetting = GetControlType(objControl)

        ' 対象の項目に従って処理を振り分ける
        Select Case enmType

            ' 許可設定
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                ' Only ever sets Visible to True for the matched child. This method hides nothing,
                ' and an unmatched type changes no control.
                objSmtpSetting.ctlIPFilteringRejectionEnable.Visible = True

            ' 範囲１ (1/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                objSmtpSetting.ctlIPFilteringRejectionRange1.Visible = True

            ' 範囲２ (2/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                objSmtpSetting.ctlIPFilteringRejectionRange2.Visible = True

            ' 範囲３ (3/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                objSmtpSetting.ctlIPFilteringRejectionRange3.Visible = True

            ' 範囲４ (4/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                objSmtpSetting.ctlIPFilteringRejectionRange4.Visible = True

            ' 範囲５ (5/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                objSmtpSetting.ctlIPFilteringRejectionRange5.Visible = True

        End Select

        objSmtpSetting = Nothing

    End Sub

    ''' <summary>
    ''' 画面入力値をオブジェクトに反映します
    ''' </summary>
    ''' <param name="objControl">対象のコントロール</param>
    ''' <param name="objDeviceAdminSetting">デバイス値管理オブジェクト</param>
    Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, _
                                  ByRef objDeviceAdminSetting As CDeviceAdminSetting)

        ' Works on the whole panel, not on one setting type. The panel's own GUIToObject copies
        ' its input into the device setting object that is passed along.
        Dim objMfpRejection As MfpRejectionSetting = GetControlType(objControl)

        ' リジェクション設定の値をオブジェクトに反映
        objMfpRejection.GUIToObject(objDeviceAdminSetting)

    End Sub

    ''' <summary>
    ''' 項目の初期表示を行います
    ''' </summary>
    ''' <param name="objControl">対象の親コントロール</param>
    ''' <param name="objParameterInfo">配列情報</param>
    Public Shared Sub InitControl( _
                            ByVal objControl As System.Windows.Forms.Control, _
                            ByVal objParameterInfo As CParameterInfo _
                            )

        ' The enable switch takes its on and off texts from objParameterInfo. Each range gets a
        ' start-limit and an end-limit definition from GetDefineItem, called first with blnFrom
        ' left at True and then with False, plus the IpWildCard input type. All six children share
        ' the panel's ToolTip1 and the same objParameterInfo. Because GetDefineItem returns the
        ' same limit pair for every range type, all five ranges end up with identical limits.
        Dim objRejection As MfpRejectionSetting = _
            GetControlType(objControl)

        ' 許可設定
        objRejection.ctlIPFilteringRejectionEnable.InitControl _
            (objParameterInfo.OnMessage, objParameterInfo.OffMessage _
            , objRejection.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        ' IP範囲(1/5)
        objRejection.ctlIPFilteringRejectionRange1.InitControl _
            (GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1) _
            , GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1, False) _
            , UserComponent.PsaInputText.ControlType.IpWildCard _
            , objRejection.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        ' IP範囲(2/5)
        objRejection.ctlIPFilteringRejectionRange2.InitControl _
            (GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2) _
            , GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2, False) _
            , UserComponent.PsaInputText.ControlType.IpWildCard _
            , objRejection.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        ' IP範囲(3/5)
        objRejection.ctlIPFilteringRejectionRange3.InitControl _
            (GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3) _
            , GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3, False) _
            , UserComponent.PsaInputText.ControlType.IpWildCard _
            , objRejection.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        ' IP範囲(4/5)
        objRejection.ctlIPFilteringRejectionRange4.InitControl _
            (GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4) _
            , GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4, False) _
            , UserComponent.PsaInputText.ControlType.IpWildCard _
            , objRejection.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        ' IP範囲(5/5)
        objRejection.ctlIPFilteringRejectionRange5.InitControl _
            (GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5) _
            , GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5, False) _
            , UserComponent.PsaInputText.ControlType.IpWildCard _
            , objRejection.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        ' Drops only the local reference; the panel and its initialised children stay in use.
        objRejection = Nothing

    End Sub

    ''' <summary>
    ''' デバイス上限下限値定義情報を返します
    ''' </summary>
    ''' <param name="enmType">対象の設定項目</param>
    ''' <param name="blnFrom">開始ならTrue</param>
    ''' <returns>定義情報</returns>
    Private Shared Function GetDefineItem _
                            (ByVal enmType As CConst.TypeAdminSetting _
                             , Optional ByVal blnFrom As Boolean = True) As CDefineItem

        ' 上限下限値取得用のオブジェクトを作成        
        Dim def As DeviceInfoDetail.Parameter.Filtering.CRejection _
         = DefDeviceInfoDetail_Filtering.Rejection

        ' def comes from the shared DefDeviceInfoDetail_Filtering.Rejection definition, so the
        ' limits depend on the device definition and not on which range number is asked for.
        Select Case enmType
            ' 拒否許可設定
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                Return def.Enable

                ' IP範囲(1/5)からIP範囲(5/5)
            Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1, _
                 CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2, _
                 CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3, _
                 CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4, _
                 CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5

                ' blnFrom defaults to True, so GetDefineItem(type) returns the start-address limit
                ' and GetDefineItem(type, False) returns the end-address limit. For example,
                ' Range3 with False returns def.AddressRangeList.AddressRange.EndAddress, the same
                ' object that Range1 with False returns.
                If blnFrom Then
                    Return def.AddressRangeList.AddressRange.StartAddress
                Else
                    Return def.AddressRangeList.AddressRange.EndAddress
                End If

            ' An unmatched type yields Nothing. The calls in InitControl pass only the five range
            ' types, so they never reach this branch.
            Case Else
                def = Nothing
                Return Nothing

        End Select

    End Function

End Class
End Namespace
