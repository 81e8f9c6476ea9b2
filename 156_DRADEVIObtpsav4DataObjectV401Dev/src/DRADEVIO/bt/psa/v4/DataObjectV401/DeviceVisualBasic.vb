' Holds one device's identity strings and its data blocks: the main device data, the B01 and B02
' data areas, admin info, version info and a constraints list. The constructor fills every member
' with "" or a new instance, because Copy and Equals call methods on each member without checking
' for Nothing. Copy builds a deep copy through each member's own Copy, and Equals compares member
' by member, stopping at the first mismatch. Helper methods read strings from the main data's
' general info and map them to enum values, with a fixed default for unknown text. The fax market
' area is found by binary search over a sorted code table. CDeviceList is a typed collection of
' devices that copies and compares its elements in order.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV401
    ''' <summary>
    ''' The XmlType attribute puts this class in the "DataObject" XML namespace when it is
    ''' serialized, so the same namespace must be kept for existing XML to read back.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements IDevice

        ''' <summary>
        ''' The identity strings start as "" from the constructor, not Nothing, so that Equals can
        ''' call String.Equals on them directly.
        ''' </summary>
        Private myModelName As String
        Private myHostAddress As String '20050711追加
        Private myMacAddress As String '20050729追加
        Private mySysObjectId As String '20060714追加
        Private mySysName As String 'XXX追加
        Private myFWVersion As String '20070901追加

        '新規追加
        Private myDeviceData As CDeviceData    '装置、管理設定
        ''' <summary>
        ''' B01 and B02 are separate CDeviceData instances from DeviceData; the abbreviation and
        ''' program-key counts further down read only from B02.
        ''' </summary>
        Private myDeviceDataB01 As CDeviceData '装置Data B01領域保持用
        Private myDeviceDataB02 As CDeviceData '装置Data B02領域保持用
        Private myAdminDeviceInfo As CDeviceAdminInfo 'DeviceAdminInfo(管理機能ファイル中のDevice) 
        Private myDeviceVersionInf As CDeviceVersionInf '20081203 追加
        'Discription：追加 (20090715)
        '======================================================================================
        Private myConstraintsDataList As CConstraintsDataList
        '======================================================================================

        Public Property ModelName() As String Implements IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal Value As String)
                myModelName = Value
            End Set
        End Property

        Public Property HostAddress() As String Implements IDevice.HostAddress
            Get
                Return myHostAddress
            End Get
            Set(ByVal Value As String)
                myHostAddress = Value
            End Set
        End Property

        Public Property MacAddress() As String Implements IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property

        Public Property SysObjectId() As String Implements IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal Value As String)
                mySysObjectId = Value
            End Set
        End Property

        Public Property SysName() As String Implements IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal Value As String)
                mySysName = Value
            End Set
        End Property

        '20070901追加
        Public Property FWVersion() As String Implements IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal Value As String)
                myFWVersion = Value
            End Set
        End Property

        '装置、管理設定
        Public Property DeviceData() As CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceData = Value
            End Set
        End Property

        '装置Data B01領域を取得する用
        Public Property DeviceDataB01() As CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceDataB01 = Value
            End Set
        End Property

        '装置Data B02領域を取得する用
        Public Property DeviceDataB02() As CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceDataB02 = Value
            End Set
        End Property

        'DeviceAdminInfo(保護されたキー情報) 
        Public Property AdminDeviceInfo() As CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal Value As CDeviceAdminInfo)
                myAdminDeviceInfo = Value
            End Set
        End Property

        '20081203 追加 BEGIN
        Public Property DeviceVersionInf() As CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal Value As CDeviceVersionInf)
                myDeviceVersionInf = Value
            End Set
        End Property
        '20081203 追加 END

        'Discription：追加 (20090715)
        '======================================================================================
        Public Property ConstraintsDataList() As CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal Value As CConstraintsDataList)
                myConstraintsDataList = Value
            End Set
        End Property

        '======================================================================================

        '20070906 
        'MarketAreaテーブル生成
        Private FaxMarketAreaTbl As String() = New String() {"AR", "AT", "AU", "BE", "BR", "CA", _
                                                             "CH", "CN", "DE", "DK", "ES", "EU", _
                                                             "FI", "FR", "GB", "HK", "IE", "IT", _
                                                             "JP", "KR", "MY", "NL", "NO", "NZ", _
                                                             "OT", "PL", "PT", "SA", "SE", "SG", _
                                                             "TW", "US", "ZA"}

        ''' <summary>
        ''' Each member must be non-Nothing after construction: Copy calls .Copy() and Equals calls
        ''' .Equals() on every member. A setter that assigns Nothing makes those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Sub New()
            MyBase.New()

            myModelName = ""
            myHostAddress = ""
            myMacAddress = ""
            mySysObjectId = ""
            mySysName = ""
            myFWVersion = ""
            myDeviceData = New CDeviceData
            myDeviceDataB01 = New CDeviceData
            myDeviceDataB02 = New CDeviceData
            myAdminDeviceInfo = New CDeviceAdminInfo
            myDeviceVersionInf = New CDeviceVersionInf '20081203 追加
            myConstraintsDataList = New CConstraintsDataList 'ConstraintsData用(20090715)
        End Sub

        ''' <summary>
        ''' Strings are immutable, so assigning them is enough. Each object member is replaced by
        ''' the result of its own Copy, rather than sharing this instance's reference, so later
        ''' edits to the copy's blocks do not reach the original through these references.
        ''' </summary>
        Public Function Copy() As CDevice
            Dim copyValue As CDevice = New CDevice()

            With copyValue
                .ModelName = ModelName
                .HostAddress = HostAddress
                .MacAddress = MacAddress
                .SysObjectId = SysObjectId
                .SysName = SysName
                .FWVersion = FWVersion '20070901追加
                .DeviceData = DeviceData.Copy()
                .DeviceDataB01 = DeviceDataB01.Copy()
                .DeviceDataB02 = DeviceDataB02.Copy()
                .AdminDeviceInfo = AdminDeviceInfo.Copy()
                .DeviceVersionInf = DeviceVersionInf.Copy() '20081203 追加
                'Discription：追加 (20090715)
                '======================================================================================
                .ConstraintsDataList = ConstraintsDataList.Copy()
                '======================================================================================
            End With

            Return copyValue
        End Function

        ''' <summary>
        ''' This overload takes a CDevice and does not override Object.Equals(Object). Collection
        ''' lookups such as CDeviceList.IndexOf and Contains therefore still match by reference, not
        ''' by this comparison.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevice) As Boolean
            ' objInfo must not be Nothing, or the first member access throws. Checks run in
            ' declaration order, and the first difference returns False without comparing the
            ' remaining members.
            With objInfo
                ' String.Equals is an ordinal, case-sensitive comparison, so a model name of "abc"
                ' does not equal "ABC".
                If ModelName.Equals(.ModelName) = False Then
                    Return False
                End If
                If HostAddress.Equals(.HostAddress) = False Then
                    Return False
                End If
                If MacAddress.Equals(.MacAddress) = False Then
                    Return False
                End If
                If SysObjectId.Equals(.SysObjectId) = False Then
                    Return False
                End If
                If SysName.Equals(.SysName) = False Then
                    Return False
                End If
                If FWVersion.Equals(.FWVersion) = False Then
                    Return False
                End If
                If DeviceData.Equals(.DeviceData) = False Then
                    Return False
                End If
                If DeviceDataB01.Equals(.DeviceDataB01) = False Then
                    Return False
                End If
                If DeviceDataB02.Equals(.DeviceDataB02) = False Then
                    Return False
                End If
                If AdminDeviceInfo.Equals(.AdminDeviceInfo) = False Then
                    Return False
                End If
                'Discription：追加 (20081203)
                '======================================================================================
                If DeviceVersionInf.Equals(.DeviceVersionInf) = False Then
                    Return False
                End If
                'Discription：追加 (20090715)
                '======================================================================================
                If ConstraintsDataList.Equals(.ConstraintsDataList) = False Then
                    Return False
                End If
                '======================================================================================
            End With
            Return True
        End Function

        'Add Start 20070917 For KCSS GUI
        Public Function WhatIsMyMarketArea() As Common.CEnumDefine.MarketAreaType
            ' The string is taken through a chain of objects below DeviceData, and each link must
            ' be non-Nothing. Any text other than the three listed names, including "", falls to
            ' NorthAmerica. For example, "Asia" returns NorthAmerica.
            Dim tmp As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
            Select Case tmp
                Case "Japan"
                    Return Common.CEnumDefine.MarketAreaType.Japan
                Case "NorthAmerica"
                    Return Common.CEnumDefine.MarketAreaType.NorthAmerica
                Case "Europe"
                    Return Common.CEnumDefine.MarketAreaType.Europe
                Case Else
                    '条件に合致する場合処理 
                    Return Common.CEnumDefine.MarketAreaType.NorthAmerica
            End Select
        End Function

        'Add Start 20070917 For KCSS GUI
        Public Function WhatIsMyFoolsCap() As Common.CEnumDefine.FoolsCapType
            ' Only the exact strings "Fls1" to "Fls6" map to their enum values. Anything else,
            ' such as "" or "Fls7", returns Fls1.
            Dim tmp As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
            '処理する条件を指定する 
            Select Case tmp
                Case "Fls1"
                    '条件と合致する場合、実行する 
                    Return Common.CEnumDefine.FoolsCapType.Fls1
                Case "Fls2"
                    Return Common.CEnumDefine.FoolsCapType.Fls2
                Case "Fls3"
                    Return Common.CEnumDefine.FoolsCapType.Fls3
                Case "Fls4"
                    Return Common.CEnumDefine.FoolsCapType.Fls4
                Case "Fls5"
                    Return Common.CEnumDefine.FoolsCapType.Fls5
                Case "Fls6"
                    Return Common.CEnumDefine.FoolsCapType.Fls6
                Case Else
                    '条件に合致する場合処理 
                    Return Common.CEnumDefine.FoolsCapType.Fls1
            End Select
        End Function


        'FaxMarketAreaをKeyにList検索
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            ' Binary search over FaxMarketAreaTbl. The table must stay in ascending order under
            ' String.Compare, or keys are missed. The returned index is later cast straight to
            ' FaxMarketAreaType, so the enum members must follow the table order starting at 0.
            ' The table has 33 codes, so max starts at 32.
            Dim min As Integer = 0
            Dim max As Integer = Me.FaxMarketAreaTbl.Length - 1
            Dim idx As Integer
            Dim result As Integer

            ' Nothing or "" returns -1 without searching, which the caller turns into the JP
            ' default.
            If key Is Nothing OrElse key = "" Then
                idx = -1
            Else
                While (min <= max)
                    ' The "/" operator yields a Double, and CInt rounds halves to the even number.
                    ' For min 0 and max 1 this gives 0, and for 1 and 2 it gives 2. Either way idx
                    ' stays within min..max, so the range shrinks on every pass. Tracing "JP": idx
                    ' 16 "IE" moves min to 17; idx 24 "OT" moves max to 23; idx 20 "MY" moves max
                    ' to 19; idx 18 matches "JP".
                    idx = CInt((max + min) / 2)
                    ' A positive result means the key sorts after the probed code, so the search
                    ' continues in the upper half.
                    result = String.Compare(key, FaxMarketAreaTbl(idx))
                    If (result = 0) Then
                        Return idx 'Found!
                    ElseIf (result > 0) Then
                        min = idx + 1
                    Else
                        max = idx - 1
                    End If
                End While
                'Not Found!
                idx = -1
            End If

            Return idx
        End Function
        Public Function WhatIsMyFaxMarketArea() As Common.CEnumDefine.FaxMarketAreaType
            Dim idx As Integer
            Dim deviceGeneralInfo As CDeviceGeneralInfo = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            ' The fax market area comes from the same general-info block that the market area and
            ' Fls helpers read.
            idx = Me.FaxMarketArea_BSearch(deviceGeneralInfo.FaxMarketArea)
            ' A code not in the table, or an empty one, gives -1 and falls back to JP rather than
            ' casting -1 to the enum.
            If idx <> -1 Then
                Return CType(idx, Common.CEnumDefine.FaxMarketAreaType)
            Else
                Return Common.CEnumDefine.FaxMarketAreaType.JP
            End If
        End Function

        ''' <summary>
        ''' Satisfies ICloneable through IDevice by returning the deep copy from Copy, typed as
        ''' Object.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me.Copy()
        End Function

        ''' <summary>
        ''' Returns the same constant for every instance, independent of the device's data.
        ''' </summary>
        Public Function Key() As String Implements IDevice.Key
            Return "DataObjectV401"
        End Function

        ''' <summary>
        ''' Each link is checked before use. If any is Nothing, the function reaches End Function
        ''' without a Return, so Visual Basic returns the Integer default of 0.
        ''' </summary>
        Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
            If Not DeviceDataB02 Is Nothing AndAlso _
               Not DeviceDataB02.Address Is Nothing AndAlso _
               Not DeviceDataB02.Address.AbbrCollection Is Nothing Then
                Return DeviceDataB02.Address.AbbrCollection.GetEntryCount()
            End If

        End Function

        ''' <summary>
        ''' Same null-guard pattern as GetAbbrCount, applied to the group collection; a missing link
        ''' yields 0.
        ''' </summary>
        Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
            If Not DeviceDataB02 Is Nothing AndAlso _
               Not DeviceDataB02.Address Is Nothing AndAlso _
               Not DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
                Return DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
            End If

        End Function

        ''' <summary>
        ''' Same pattern again for program keys: any Nothing in B02, its Address or the collection
        ''' gives 0.
        ''' </summary>
        Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
            If Not DeviceDataB02 Is Nothing AndAlso _
               Not DeviceDataB02.Address Is Nothing AndAlso _
               Not DeviceDataB02.Address.ProgramKeyCollection Is Nothing Then
                Return DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
            End If
        End Function

    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase. Each member casts to or from CDevice around the untyped
    ''' inner List.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits CollectionBase

        Sub New()
            MyBase.New()
        End Sub


        ''' <summary>
        ''' The getter casts the stored object back to CDevice. An index outside 0..Count-1 throws
        ''' from the underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                Return CType(List.Item(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position where the device was stored. CollectionBase validates added values
        ''' and rejects Nothing with an ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CDevice) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Matching uses Object.Equals, which CDevice does not override. A field-for-field equal
        ''' but separate instance is not found, and the result is -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As CDevice) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDevice)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Matching is by reference, as with IndexOf, so a copied device is not reported as
        ''' contained.
        ''' </summary>
        Public Function Contains(ByVal value As CDevice) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Produces a new list of deep copies in the same order, so changing a copied device leaves
        ''' this list's devices unchanged. Every element must be non-Nothing for its Copy call.
        ''' </summary>
        Public Function Copy() As CDeviceList
            Dim copyList As CDeviceList = New CDeviceList()

            For i As Integer = 0 To Me.Count - 1
                copyList.Add(Me.Item(i).Copy())
            Next

            Return copyList
        End Function

        ''' <summary>
        ''' Nothing or a different count returns False at once. Elements are then compared by
        ''' position with CDevice.Equals, so the same devices in a different order are not equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' This calls the CDevice overload on objInfo's element, so an element that is
                ' Nothing in objInfo throws instead of returning False.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
