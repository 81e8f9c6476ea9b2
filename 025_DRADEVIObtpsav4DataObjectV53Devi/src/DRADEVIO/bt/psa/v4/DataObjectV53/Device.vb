' Holds one device's identity strings and nested data sets as an XML-serializable data object, and
' derives settings from them. Setting SysObjectId runs chkMono, which matches the value against a
' pattern table and caches the answer that IsMonoMachine reports. Copy, and XML deserialization
' when it assigns SysObjectId, both go through that setter, so they recompute the flag. The WhatIs
' functions read text codes from DeviceData's general info and map them to enum values with fixed
' fallbacks. The address count functions read from DeviceDataB02 instead. Copy and Equals walk the
' same twelve properties, and CDeviceList applies them element by element.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Service.DetailInfo

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV53

    ''' <summary>
    ''' Every field starts as an empty string or a new empty nested object, so getters return
    ''' something other than Nothing unless a caller assigns Nothing through a setter.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements v2.DataObject.IDevice




        Private myModelName As String = ""
        ''' <summary>
        ''' 機種固有の英数字の文字列.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ModelName() As String Implements v2.DataObject.IDevice.ModelName
            Get
                Return (myModelName)
            End Get
            Set(ByVal value As String)
                myModelName = value
            End Set
        End Property


        Private myHostAddress As String = ""
        ''' <summary>
        ''' 本機の外部IPアドレス.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HostAddress() As String Implements v2.DataObject.IDevice.HostAddress
            Get
                Return (myHostAddress)
            End Get
            Set(ByVal value As String)
                myHostAddress = value
            End Set
        End Property


        Private myMacAddress As String = ""
        ''' <summary>
        ''' 本機のMACアドレス.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MacAddress() As String Implements v2.DataObject.IDevice.MacAddress
            Get
                Return (myMacAddress)
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property


        Private mySysObjectId As String = ""
        ''' <summary>
        ''' 機種判別用のキー文字列.
        ''' SYS OIDをsetすると、同時にモノカラー判定が行われる。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SysObjectId() As String Implements v2.DataObject.IDevice.SysObjectId
            Get
                Return (mySysObjectId)
            End Get
            Set(ByVal value As String)
                ' chkMono runs before the field is stored and looks only at the incoming value;
                ' Nothing or an empty string leaves IsMonoMachine at whatever it was before.
                chkMono(value)
                mySysObjectId = value
            End Set
        End Property
        Private mySysName As String = ""
        ''' <summary>
        ''' カウンタ情報を示す場合に送信可能の文字列.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SysName() As String Implements v2.DataObject.IDevice.SysName
            Get
                Return (mySysName)
            End Get
            Set(ByVal value As String)
                mySysName = value
            End Set
        End Property

        Private myFWVersion As String = ""
        ''' <summary>
        ''' 本機のシステムバージョン.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FWVersion() As String Implements v2.DataObject.IDevice.FWVersion
            Get
                Return (myFWVersion)
            End Get
            Set(ByVal value As String)
                myFWVersion = value
            End Set
        End Property

        ''' <summary>
        ''' The WhatIs functions read the market area, fool's-cap and fax area codes from this set,
        ''' not from DeviceDataB01 or DeviceDataB02.
        ''' </summary>
        Private myDeviceData As New CDeviceData

        Public Property DeviceData() As CDeviceData
            Get
                Return (myDeviceData)
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceData = Value
            End Set
        End Property

        Private myDeviceDataB01 As New CDeviceData

        '2013/07/18 InstallV0081  SCを得るためにB01を併用するのはスマートコネクト導入前からの約束。
        '本来ならば、DOの読み替えを避けるために、SmartConnectはDeviceDataB02だけ
        '見てればいいはずだった・・・
        '2013/08/20（古い）が、疎通RSPの内容によって、これも変わってしまう。
        ''' <summary>
        ''' 2013.06.03
        ''' 端末撤去フラグの割り当てに利用する。（読み替えの影響を避けるため）
        ''' </summary>
        Public Property DeviceDataB01() As CDeviceData
            Get
                Return (myDeviceDataB01)
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceDataB01 = Value
            End Set
        End Property


        ''' <summary>
        ''' The address-book count functions read only this set.
        ''' </summary>
        Private myDeviceDataB02 As New CDeviceData
        ''' <summary>
        ''' 2013.06.03
        ''' SmartConnectの新データモデル
        ''' </summary>
        Public Property DeviceDataB02() As CDeviceData
            Get
                Return (myDeviceDataB02)
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceDataB02 = Value
            End Set
        End Property


        Private myAdminDeviceInfo As New CDeviceAdminInfo
        ''' <summary>
        ''' 本機の保持する連絡窓口情報.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AdminDeviceInfo() As CDeviceAdminInfo
            Get
                Return (myAdminDeviceInfo)
            End Get
            Set(ByVal Value As CDeviceAdminInfo)
                myAdminDeviceInfo = Value
            End Set
        End Property

        Private myDeviceVersionInf As New CDeviceVersionInf
        ''' <summary>
        ''' バージョン情報.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceVersionInf() As CDeviceVersionInf
            Get
                Return (myDeviceVersionInf)
            End Get
            Set(ByVal Value As CDeviceVersionInf)
                myDeviceVersionInf = Value
            End Set
        End Property

        Private myConstraintsDataList As New CConstraintsDataList
        ''' <summary>
        ''' n-in-1、デバイスフィルタ情報.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ConstraintsDataList() As CConstraintsDataList
            Get
                Return (myConstraintsDataList)
            End Get
            Set(ByVal Value As CConstraintsDataList)
                myConstraintsDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' Prefix tested by IsGeneric; every entry in the second half of mySysOidTblIsZeusBK also
        ''' begins with this text.
        ''' </summary>
        Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

        ''' <summary>
        ''' Strings are assigned directly, which is enough because .NET strings are immutable, while
        ''' each nested object is duplicated through its own Copy rather than shared by reference.
        ''' </summary>
        Public Function Copy() As CDevice
            Dim objRtn As New CDevice

            With objRtn
                .ModelName = ModelName
                .HostAddress = HostAddress
                .MacAddress = MacAddress
                ' Assigning through the property rather than the field reruns chkMono, which is
                ' how the copy gets its IsMonoMachine value, a value Copy never sets itself.
                .SysObjectId = SysObjectId
                .SysName = SysName
                .FWVersion = FWVersion
                .DeviceData = DeviceData.Copy()
                .DeviceDataB01 = DeviceDataB01.Copy()
                .DeviceDataB02 = DeviceDataB02.Copy()
                .AdminDeviceInfo = AdminDeviceInfo.Copy
                .DeviceVersionInf = DeviceVersionInf.Copy
                .ConstraintsDataList = ConstraintsDataList.Copy
            End With

            Return (objRtn)

        End Function

        ''' <summary>
        ''' Compares the same twelve properties that Copy duplicates: strings with String.Equals,
        ''' which is ordinal and case-sensitive, and nested objects with their own Equals. It
        ''' returns False at the first difference. IsMonoMachine is not compared because it follows
        ''' from SysObjectId. Taking a CDevice parameter, this does not override Object.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevice) As Boolean

            With objInfo

                If Not ModelName.Equals(.ModelName) Then
                    Return (False)
                End If

                If Not HostAddress.Equals(.HostAddress) Then
                    Return (False)
                End If

                If Not MacAddress.Equals(.MacAddress) Then
                    Return (False)
                End If

                If Not SysObjectId.Equals(.SysObjectId) Then
                    Return (False)
                End If

                If Not SysName.Equals(.SysName) Then
                    Return (False)
                End If

                If Not FWVersion.Equals(.FWVersion) Then
                    Return (False)
                End If

                If Not DeviceData.Equals(.DeviceData) Then
                    Return (False)
                End If

                '2013.08.02
                If Not DeviceDataB01.Equals(.DeviceDataB01) Then
                    Return (False)
                End If

                If Not DeviceDataB02.Equals(.DeviceDataB02) Then
                    Return (False)
                End If


                If Not AdminDeviceInfo.Equals(.AdminDeviceInfo) Then
                    Return (False)
                End If

                If Not DeviceVersionInf.Equals(.DeviceVersionInf) Then
                    Return (False)
                End If

                If Not ConstraintsDataList.Equals(.ConstraintsDataList) Then
                    Return (False)
                End If

                Return (True)

            End With

        End Function

        ''' <summary>
        ''' 地域設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyMarketArea() As Common.CEnumDefine.MarketAreaType
            ' Any code other than the three listed, such as "Asia" or an empty string, yields
            ' NorthAmerica.
            Select Case Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
                Case "Japan"
                    Return (Common.CEnumDefine.MarketAreaType.Japan)
                Case "NorthAmerica"
                    Return (Common.CEnumDefine.MarketAreaType.NorthAmerica)
                Case "Europe"
                    Return (Common.CEnumDefine.MarketAreaType.Europe)
                Case Else
                    Return (Common.CEnumDefine.MarketAreaType.NorthAmerica)
            End Select
        End Function

        Public Function WhatIsMyMarketArea2() As Common.CEnumDefine.MarketAreaType2
            ' Reads MarketArea2 rather than MarketArea and maps the eight listed codes one-to-one
            ' onto MarketAreaType2.
            Select Case Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2
                Case "Japan"
                    Return (Common.CEnumDefine.MarketAreaType2.Japan)
                Case "NorthAmerica"
                    Return (Common.CEnumDefine.MarketAreaType2.NorthAmerica)
                Case "Europe"
                    Return (Common.CEnumDefine.MarketAreaType2.Europe)
                Case "Others1"
                    Return (Common.CEnumDefine.MarketAreaType2.Others1)
                Case "Others2"
                    Return (Common.CEnumDefine.MarketAreaType2.Others2)
                Case "Others3"
                    Return (Common.CEnumDefine.MarketAreaType2.Others3)
                Case "Others4"
                    Return (Common.CEnumDefine.MarketAreaType2.Others4)
                Case "Others5"
                    Return (Common.CEnumDefine.MarketAreaType2.Others5)
            End Select
        End Function

        ''' <summary>
        ''' フールズキャップ設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyFoolsCap() As Common.CEnumDefine.FoolsCapType
            ' Any code outside Fls1 to Fls6, including an empty one, falls back to Fls1.
            Select Case Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
                Case "Fls1"
                    Return (Common.CEnumDefine.FoolsCapType.Fls1)
                Case "Fls2"
                    Return (Common.CEnumDefine.FoolsCapType.Fls2)
                Case "Fls3"
                    Return (Common.CEnumDefine.FoolsCapType.Fls3)
                Case "Fls4"
                    Return (Common.CEnumDefine.FoolsCapType.Fls4)
                Case "Fls5"
                    Return (Common.CEnumDefine.FoolsCapType.Fls5)
                Case "Fls6"
                    Return (Common.CEnumDefine.FoolsCapType.Fls6)
                Case Else
                    Return (Common.CEnumDefine.FoolsCapType.Fls1)
            End Select
        End Function

        Public Function IsGeneric() As Boolean
            ' This is a plain prefix test, so the prefix itself and any longer OID that begins
            ' with it, such as the prefix followed by .1.2, both return True.
            If (mySysObjectId.StartsWith(sGenericSysOId)) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        ''' <summary>
        ''' Must stay in ascending order under String.Compare because FaxMarketArea_BSearch halves
        ''' over it. Each position is also returned as a FaxMarketAreaType value, so inserting a
        ''' code shifts the number of every code after it.
        ''' </summary>
        Private FaxMarketAreaTbl As String() = { _
            "AR", "AT", "AU", "BE", "BR", "CA", "CH", "CN", "DE", _
            "DK", "ES", "EU", "FI", "FR", "GB", "HK", "IE", "IT", "JP", "KR", "MY", "NL", "NO", "NZ", _
            "OT", _
            "PH", "PL", "PT", "RU", "SA", "SE", "SG", "TW", "US", "VN", "ZA"}
        ''' <summary>
        ''' Returns the index of the key in FaxMarketAreaTbl, or -1 for Nothing, an empty key, or a
        ''' code the table lacks.
        ''' </summary>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim left As Integer = 0
            Dim right As Integer = FaxMarketAreaTbl.Length - 1

            If (key Is Nothing OrElse key = "") Then Return (-1)

            While left <= right
                ' The / operator divides as Double, and the assignment rounds halves to the
                ' nearest even integer. With the full table (left 0, right 35), 17.5 becomes 18,
                ' which is "JP", so that code is found on the first probe.
                Dim center As Integer = (left + right) / 2
                ' String.Compare uses the current culture. A result above zero means the key sorts
                ' after the probed entry, so the search moves right.
                Dim comp As Integer = String.Compare(key, FaxMarketAreaTbl(center))

                If comp = 0 Then
                    Return (center)
                ElseIf comp > 0 Then
                    left = center + 1
                Else
                    right = center - 1
                End If
            End While

            Return (-1)
        End Function

        Public Function WhatIsMyFaxMarketArea() As Common.CEnumDefine.FaxMarketAreaType
            Dim objAdminDetailInfo As CDeviceGeneralInfo
            Dim ret As Integer

            objAdminDetailInfo = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

            ' The index found becomes the enum value directly, so the table's order must line up
            ' with FaxMarketAreaType's numbering.
            ret = FaxMarketArea_BSearch(objAdminDetailInfo.FaxMarketArea)
            If (ret <> -1) Then
                Return (ret)
            End If
            ' A missing, empty or unknown code such as "XX" falls back to JP.
            Return (Common.CEnumDefine.FaxMarketAreaType.JP)
        End Function

        ''' <summary>
        ''' Satisfies IDevice.Clone with the same object Copy builds, typed as Object.
        ''' </summary>
        Public Function Clone() As Object Implements v2.DataObject.IDevice.Clone
            Return (Copy())
        End Function

        ''' <summary>
        ''' 特定の型のインスタンスがリストに複数存在することを避けるために、
        ''' キーを比較する。
        ''' 特定の型のキーを定数で示すこと。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>2012/01/23</remarks>
        Public Function Key() As String Implements v2.DataObject.IDevice.Key
            ' Every instance returns the same string, so the key identifies the data object type
            ' rather than a particular device.
            Return ("DataObjectV53")
        End Function

        ''' <summary>
        ''' アドレス帳のアドレス数を返す.
        ''' </summary>
        ''' <returns>アドレス数</returns>
        ''' <remarks></remarks>
        Public Function GetAbbrCount() As Integer Implements v2.DataObject.IDevice.GetAbbrCount
            ' Exit Function here returns 0, the Integer default, so each missing level on the path
            ' to DeviceDataB02.Address.AbbrCollection counts as an empty address book.
            If (Me.DeviceDataB02 Is Nothing) Then
                Exit Function
            End If
            If (Me.DeviceDataB02.Address Is Nothing) Then
                Exit Function
            End If
            If (Me.DeviceDataB02.Address.AbbrCollection Is Nothing) Then
                Exit Function
            End If
            Return (Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount())
        End Function
        ''' <summary>
        ''' GroupAbbrテーブルの数を返す.
        ''' </summary>
        ''' <returns>GroupAbbrテーブルの数</returns>
        ''' <remarks></remarks>
        Public Function GetGroupAbbrCount() As Integer Implements v2.DataObject.IDevice.GetGroupAbbrCount
            ' Same guard chain as GetAbbrCount, returning 0 at the first level that is Nothing.
            If (Me.DeviceDataB02 Is Nothing) Then
                Exit Function
            End If
            If (Me.DeviceDataB02.Address Is Nothing) Then
                Exit Function
            End If
            If (Me.DeviceDataB02.Address.GroupAbbrCollection Is Nothing) Then
                Exit Function
            End If
            Return (Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount())
        End Function
        ''' <summary>
        ''' ProgramKeyテーブルの数を返す.
        ''' </summary>
        ''' <returns>ProgramKeyテーブルの数</returns>
        ''' <remarks></remarks>
        Public Function GetProgramKeyCount() As Integer Implements v2.DataObject.IDevice.GetProgramKeyCount
            ' Same guard chain again, ending at ProgramKeyCollection.
            If (Me.DeviceDataB02 Is Nothing) Then
                Exit Function
            End If
            If (Me.DeviceDataB02.Address Is Nothing) Then
                Exit Function
            End If
            If (Me.DeviceDataB02.Address.ProgramKeyCollection Is Nothing) Then
                Exit Function
            End If
            Return (Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount())
        End Function

        ''' <summary>
        ''' Patterns for chkMono. Each entry is used as a regular expression, so its dots match any
        ''' character and the trailing .* lets any further text follow.
        ''' </summary>
        Private mySysOidTblIsZeusBK As String() = {
            "1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.101.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.102.2.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.102.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.108.2.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.108.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.109.2.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.109.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.110.2.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.110.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.111.2.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.111.3.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.112.2.*",
            "1.3.6.1.4.1.18334.1.1.1.2.1.112.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.101.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.102.2.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.102.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.108.2.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.108.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.109.2.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.109.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.110.2.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.110.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.111.2.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.111.3.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.112.2.*",
            "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*"
                                               }

        Public Sub chkMono(ByVal sOid As String)
            Dim bIsMono As Boolean
            ' Nothing or an empty OID skips the whole test, keeping myMonoMachine unchanged.
            If (sOid IsNot Nothing AndAlso 0 < sOid.Length) Then
                bIsMono = False

                Try
                    For ii As Integer = 0 To mySysOidTblIsZeusBK.Length - 1
                        ' The ^ and $ anchors make each pattern match the whole OID rather than a
                        ' substring, and the loop stops at the first match.
                        If Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(ii) & "$") Then
                            bIsMono = True
                        End If
                        If bIsMono Then
                            Exit For
                        End If
                    Next ii
                    ' Assigned only after the loop completes, so if Regex throws, the Catch leaves
                    ' the earlier value in place.
                    myMonoMachine = bIsMono
                Catch ex As System.Exception
                    '何もしない
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Starts True, so a device whose SysObjectId was never set to a non-empty value reports
        ''' itself as mono.
        ''' </summary>
        Private myMonoMachine As Boolean = True
        ''' <summary>
        ''' Excluded from XML because it is derived; it is rebuilt when deserialization assigns
        ''' SysObjectId through its setter.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsMonoMachine As Boolean
            Get
                Return myMonoMachine
            End Get
        End Property
    End Class

    ''' <summary>
    ''' 機器リスト.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits System.Collections.CollectionBase


        ''' <summary>
        ''' DirectCast throws InvalidCastException if an element that is not a CDevice was stored
        ''' through CollectionBase's untyped IList interface.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                Return (DirectCast(List(index), CDevice))
            End Get
            Set(ByVal Value As CDevice)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the index at which the device was stored, as List.Add reports it.
        ''' </summary>
        Public Function Add(ByVal value As CDevice) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through the inner list, which calls Object.Equals.
        ''' CDevice does not override that, so these find an element by reference, not by its
        ''' property values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CDevice) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDevice)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDevice) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new list holding a CDevice.Copy of each element in the same order, so changes
        ''' to the copies do not touch the originals.
        ''' </summary>
        Public Function Copy() As CDeviceList
            Dim objRtn As New CDeviceList
            For Ii As Integer = 0 To Count - 1
                objRtn.Add(Me(Ii).Copy)
            Next
            Return (objRtn)
        End Function

        ''' <summary>
        ''' Returns True only when the counts match and each position holds devices equal under
        ''' CDevice.Equals. The same devices in a different order compare unequal, and a Nothing
        ''' argument gives False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean
            If (objInfo Is Nothing) Then
                Return (False)
            End If

            If (objInfo.Count <> Me.Count) Then
                Return (False)
            End If

            For Ii As Integer = 0 To Me.Count - 1
                If (Not objInfo(Ii).Equals(Me(Ii))) Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function

    End Class

End Namespace
