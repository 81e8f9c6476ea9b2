Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports System
Imports System.Collections
Imports System.ComponentModel

Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV521

    ''' CDevice class
    ''' <summary>
    ''' Represents the setting of MFD.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements DRADEVIO.bt.psa.v2.DataObject.IDevice

#Region "Member"

        ' Consist of one information.
        Private myModelName As String
        Private myHostAddress As String
        Private myMacAddress As String
        Private mySysObjectId As String
        Private mySysName As String
        Private myFWVersion As String

        Private myDeviceData As Device.CDeviceData
        Private myDeviceDataB01 As Device.CDeviceData
        Private myDeviceDataB02 As Device.CDeviceData
        Private myAdminDeviceInfo As Device.CDeviceAdminInfo
        Private myDeviceVersionInf As Device.CDeviceVersionInf
        Private myConstraintsDataList As Device.CConstraintsDataList

        ''' <summary>共通のsysOid</summary>
        Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"
#End Region

#Region "Constructor"

        ''' <summary>
        ''' Constractor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myModelName = ""
            myHostAddress = ""
            myMacAddress = ""
            mySysObjectId = ""
            mySysName = ""
            myFWVersion = ""

            ' Copy, Equals and the market-area methods call members on these parts without Nothing
            ' checks. They rely on the parts being created here and never set to Nothing.
            myDeviceData = New Device.CDeviceData()
            myDeviceDataB01 = New Device.CDeviceData()
            myDeviceDataB02 = New Device.CDeviceData()
            myAdminDeviceInfo = New Device.CDeviceAdminInfo
            myDeviceVersionInf = New Device.CDeviceVersionInf
            myConstraintsDataList = New Device.CConstraintsDataList
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' Publish copying instance.
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CDevice
            Dim objInfo As CDevice = New CDevice()

            With objInfo
                .ModelName = ModelName
                .HostAddress = HostAddress
                .MacAddress = MacAddress
                ' This assigns through the property so that chkMono sets the copy's IsMonoMachine
                ' from the copied id.
                .SysObjectId = SysObjectId
                .SysName = SysName
                .FWVersion = FWVersion
                ' Nested parts go through their own Copy rather than assigning the same reference,
                ' so editing the copy's parts leaves this record's parts alone.
                .DeviceData = DeviceData.Copy()
                .DeviceDataB01 = DeviceDataB01.Copy()
                .DeviceDataB02 = DeviceDataB02.Copy()
                .AdminDeviceInfo = AdminDeviceInfo.Copy()
                .DeviceVersionInf = DeviceVersionInf.Copy()
                .ConstraintsDataList = ConstraintsDataList.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Providing equality of Instances.
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean
            With objInfo
                ' String comparisons are case-sensitive and ordinal. The first differing field
                ' returns False, and IsMonoMachine is not compared because it derives from
                ' SysObjectId.
                If (Not ModelName.Equals(.ModelName)) Then
                    Return False
                ElseIf (Not HostAddress.Equals(.HostAddress)) Then
                    Return False
                ElseIf (Not MacAddress.Equals(.MacAddress)) Then
                    Return False
                ElseIf (Not SysObjectId.Equals(.SysObjectId)) Then
                    Return False
                ElseIf (Not SysName.Equals(.SysName)) Then
                    Return False
                ElseIf (Not FWVersion.Equals(.FWVersion)) Then
                    Return False
                ElseIf (Not (DeviceData.Equals(.DeviceData))) Then
                    Return False
                ElseIf (Not (DeviceDataB01.Equals(.DeviceDataB01))) Then
                    Return False
                ElseIf (Not (DeviceDataB02.Equals(.DeviceDataB02))) Then
                    Return False
                ElseIf (Not AdminDeviceInfo.Equals(.AdminDeviceInfo)) Then
                    Return False
                ElseIf (Not DeviceVersionInf.Equals(.DeviceVersionInf)) Then
                    Return False
                ElseIf (Not ConstraintsDataList.Equals(.ConstraintsDataList)) Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

        ''' <summary>
        ''' Returns the Information of market of the machine. 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType
            Dim sMarketArea As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea

            Select Case sMarketArea
                Case "Japan"
                    Return Device.Common.CEnumDefine.MarketAreaType.Japan
                Case "NorthAmerica"
                    Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
                Case "Europe"
                    Return Device.Common.CEnumDefine.MarketAreaType.Europe
                Case Else
                    ' Any unrecognised or empty market string is treated as NorthAmerica.
                    Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
            End Select
        End Function

        ''' <summary>
        ''' Returns the Information of market of the machine. 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyMarketArea2() As Device.Common.CEnumDefine.MarketAreaType2
            Dim sMarketArea As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2

            ' There is no Case Else, so any other string, including empty, returns the zero value
            ' of MarketAreaType2.
            Select Case sMarketArea
                Case "Japan"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Japan
                Case "NorthAmerica"
                    Return Device.Common.CEnumDefine.MarketAreaType2.NorthAmerica
                Case "Europe"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Europe
                Case "Others1"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Others1
                Case "Others2"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Others2
                Case "Others3"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Others3
                Case "Others4"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Others4
                Case "Others5"
                    Return Device.Common.CEnumDefine.MarketAreaType2.Others5
            End Select
        End Function

        ''' <summary>
        ''' Returns the Information of fools cap of the machine. 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType
            Dim sFoolsCap As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls

            Select Case sFoolsCap
                Case "Fls1"
                    Return Device.Common.CEnumDefine.FoolsCapType.Fls1
                Case "Fls2"
                    Return Device.Common.CEnumDefine.FoolsCapType.Fls2
                Case "Fls3"
                    Return Device.Common.CEnumDefine.FoolsCapType.Fls3
                Case "Fls4"
                    Return Device.Common.CEnumDefine.FoolsCapType.Fls4
                Case "Fls5"
                    Return Device.Common.CEnumDefine.FoolsCapType.Fls5
                Case "Fls6"
                    Return Device.Common.CEnumDefine.FoolsCapType.Fls6
                Case Else
                    ' An unknown or empty Fls value is treated as Fls1.
                    Return Device.Common.CEnumDefine.FoolsCapType.Fls1
            End Select
        End Function

        ''' <summary>
        ''' 普遍機かどうかを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsGeneric() As Boolean
            ' This is a prefix match on the text of the id. Ids under 1.3.6.1.4.1.18334.1.2 count
            ' as generic, while those under ...18334.1.1 do not.
            If mySysObjectId.StartsWith(sGenericSysOId) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Keep this sorted ascending, because FaxMarketArea_BSearch depends on it. Its order also
        ''' defines which FaxMarketAreaType each code maps to.
        ''' </summary>
        Private FaxMarketAreaTbl() As String = _
        {
            "AR" _
            , "AT" _
            , "AU" _
            , "BE" _
            , "BR" _
            , "CA" _
            , "CH" _
            , "CN" _
            , "DE" _
            , "DK" _
            , "ES" _
            , "EU" _
            , "FI" _
            , "FR" _
            , "GB" _
            , "HK" _
            , "IE" _
            , "IT" _
            , "JP" _
            , "KR" _
            , "MY" _
            , "NL" _
            , "NO" _
            , "NZ" _
            , "OT" _
            , "PH" _
            , "PL" _
            , "PT" _
            , "RU" _
            , "SA" _
            , "SE" _
            , "SG" _
            , "TW" _
            , "US" _
            , "VN" _
            , "ZA" _
        }

        ''' <summary>
        ''' Faxの仕向地テーブル検索
        ''' </summary>
        ''' <param name="key"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim low As Integer = 0
            Dim index As Integer
            Dim sval As Integer
            Dim high As Integer = FaxMarketAreaTbl.Length - 1

            ' Nothing or an empty key returns -1 without searching, and the caller then falls back
            ' to JP.
            If key Is Nothing OrElse key = "" Then
                Return -1
            End If
            While low <= high
                ' VB "/" yields a Double, and assigning it to an Integer rounds half to even. For
                ' example, (0 + 35) / 2 = 17.5 gives 18, and (4 + 5) / 2 = 4.5 gives 4. The result
                ' always stays between low and high, so the search still narrows and ends.
                index = (high + low) / 2
                ' The binary search relies on FaxMarketAreaTbl staying in ascending String.Compare
                ' order. The comparison is case-sensitive, so "us" does not match "US" and gives
                ' -1.
                sval = [String].Compare(key, FaxMarketAreaTbl(index))
                If sval = 0 Then
                    Return index
                ElseIf sval > 0 Then
                    low = index + 1
                Else
                    high = index - 1
                End If
            End While
            Return -1
        End Function

        ''' <summary>
        ''' Returns the Information of fax market of the machine. 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType
            Dim sFoolsCap As String = myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.FaxMarketArea
            Dim i As Integer
            i = FaxMarketArea_BSearch(sFoolsCap)
            If i <> -1 Then
                ' The table position is returned directly as the FaxMarketAreaType value. Entry i
                ' must therefore line up with enum value i, and inserting a code into the table
                ' shifts every later value.
                Return i
            End If

            ' A missing, empty or unlisted fax market code falls back to JP.
            Return DataObjectV521.Device.Common.CEnumDefine.FaxMarketAreaType.JP
        End Function

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' This returns a new CDevice built by Copy, typed as Object for ICloneable.
            Return Copy()
        End Function

        ''' <summary>
        ''' Returns the key name.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Key() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Key
            ' This is the same for every instance. It names this data-object set, matching the
            ' namespace, not a single device.
            Return "DataObjectV521"
        End Function

        ''' <summary>
        ''' Gets the number of registered to the personal address book.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAbbrCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetAbbrCount
            ' A missing B02 part, address part or collection counts as zero entries instead of
            ' throwing.
            If DeviceDataB02 Is Nothing _
            OrElse DeviceDataB02.Address Is Nothing _
            OrElse DeviceDataB02.Address.AbbrCollection Is Nothing Then
                Return 0
            End If

            Return DeviceDataB02.Address.AbbrCollection.GetEntryCount()
        End Function

        ''' <summary>
        ''' Gets the number of registered to the group address book.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetGroupAbbrCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetGroupAbbrCount
            ' A missing B02 part, address part or collection counts as zero entries.
            If DeviceDataB02 Is Nothing _
            OrElse DeviceDataB02.Address Is Nothing _
            OrElse DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
                Return 0
            End If

            Return DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
        End Function

        ''' <summary>
        ''' Gets the number of registered to the program address book.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetProgramKeyCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetProgramKeyCount
            ' A missing B02 part, address part or collection counts as zero entries.
            If DeviceDataB02 Is Nothing _
            OrElse DeviceDataB02.Address Is Nothing _
            OrElse DeviceDataB02.Address.ProgramKeyCollection Is Nothing Then
                Return 0
            End If

            Return DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
        End Function

        Private mySysOidTblIsZeusBK() As String = _
        {
            "1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*" _
            , "1.3.6.1.4.1.18334.1.1.1.2.1.101.3.*" _
            , "1.3.6.1.4.1.18334.1.1.1.2.1.102.2.*" _
            , "1.3.6.1.4.1.18334.1.1.1.2.1.102.3.*" _
            , "1.3.6.1.4.1.18334.1.1.1.2.1.108.2.*" _
            , "1.3.6.1.4.1.18334.1.1.1.2.1.108.3.*" _
            , "1.3.6.1.4.1.18334.1.1.1.2.1.109.2.*" _
            , "1.3.6.1.4.1.18334.1.1.1.2.1.109.3.*" _
            , "1.3.6.1.4.1.18334.1.1.1.2.1.110.2.*" _
            , "1.3.6.1.4.1.18334.1.1.1.2.1.110.3.*" _
            , "1.3.6.1.4.1.18334.1.1.1.2.1.111.2.*" _
            , "1.3.6.1.4.1.18334.1.1.1.2.1.111.3.*" _
            , "1.3.6.1.4.1.18334.1.1.1.2.1.112.2.*" _
            , "1.3.6.1.4.1.18334.1.1.1.2.1.112.3.*" _
            , "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.*" _
            , "1.3.6.1.4.1.18334.1.2.1.2.1.101.3.*" _
            , "1.3.6.1.4.1.18334.1.2.1.2.1.102.2.*" _
            , "1.3.6.1.4.1.18334.1.2.1.2.1.102.3.*" _
            , "1.3.6.1.4.1.18334.1.2.1.2.1.108.2.*" _
            , "1.3.6.1.4.1.18334.1.2.1.2.1.108.3.*" _
            , "1.3.6.1.4.1.18334.1.2.1.2.1.109.2.*" _
            , "1.3.6.1.4.1.18334.1.2.1.2.1.109.3.*" _
            , "1.3.6.1.4.1.18334.1.2.1.2.1.110.2.*" _
            , "1.3.6.1.4.1.18334.1.2.1.2.1.110.3.*" _
            , "1.3.6.1.4.1.18334.1.2.1.2.1.111.2.*" _
            , "1.3.6.1.4.1.18334.1.2.1.2.1.111.3.*" _
            , "1.3.6.1.4.1.18334.1.2.1.2.1.112.2.*" _
            , "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*" _
        }

        ''' <summary>
        ''' カラー/モノクロ機種を判定する.
        ''' </summary>
        ''' <param name="sOid"></param>
        ''' <remarks></remarks>
        Public Sub chkMono(ByVal sOid As String)
            If sOid IsNot Nothing AndAlso 0 < sOid.Length Then
                Dim sys As Integer
                Dim zflg As Boolean = False

                Try
                    For sys = 0 To mySysOidTblIsZeusBK.Length - 1
                        ' Each entry is used as a regular expression. The trailing ".*" accepts
                        ' any suffix, and "^" and "$" make the whole sOid match the pattern from
                        ' its start.
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" + mySysOidTblIsZeusBK(sys) + "$") Then
                            zflg = True
                        End If
                        If zflg Then
                            ' Stop at the first matching entry; once set, the flag is never
                            ' cleared inside this loop.
                            Exit For
                        End If
                    Next
                    ' The flag is assigned only after the loop completes. If sOid is Nothing or
                    ' empty, or an exception is caught, IsMonoMachine keeps its previous value.
                    myMonoMachine = zflg
                Catch ex As Exception
                End Try
            End If
        End Sub
        ''' <summary>
        ''' This is False until a SysObjectId matching mySysOidTblIsZeusBK is assigned.
        ''' </summary>
        Private myMonoMachine As Boolean = False
#End Region

#Region "Property"

        ''' <summary>
        ''' Gets or sets model name.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ModelName() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal Value As String)
                myModelName = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the local IP address of connected PC
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HostAddress() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.HostAddress
            Get
                Return myHostAddress
            End Get
            Set(ByVal Value As String)
                myHostAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets MAC address of device.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MacAddress() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets SysObjectId of device.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SysObjectId() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal Value As String)
                ' The mono flag is recomputed on every set, before the id is stored. Copy and XML
                ' deserialization both assign through this setter, so the flag follows the id in
                ' both cases.
                chkMono(Value)
                mySysObjectId = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets SysName of device.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SysName() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal Value As String)
                mySysName = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets FW version.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FWVersion() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal Value As String)
                myFWVersion = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets the settings value of MFD.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceData() As Device.CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal Value As Device.CDeviceData)
                myDeviceData = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the settings value of MFD For custom.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceDataB01() As Device.CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal Value As Device.CDeviceData)
                myDeviceDataB01 = Value
            End Set
        End Property

        Public Property DeviceDataB02() As Device.CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal Value As Device.CDeviceData)
                myDeviceDataB02 = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the administrator information.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal Value As Device.CDeviceAdminInfo)
                myAdminDeviceInfo = Value
            End Set
        End Property

        Public Property DeviceVersionInf() As Device.CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal Value As Device.CDeviceVersionInf)
                myDeviceVersionInf = Value
            End Set
        End Property
        Public Property ConstraintsDataList() As Device.CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal Value As Device.CConstraintsDataList)
                myConstraintsDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' This is not written to XML, because it is derived again from SysObjectId when that
        ''' property is set during deserialization.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsMonoMachine() As Boolean
            Get
                Return myMonoMachine
            End Get
        End Property

#End Region
    End Class

    ''' CDeviceList class
    ''' <summary>
    ''' Represents a strongly typed list of CDevice that can be accessed by index.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits CollectionBase

#Region "Method"

        ''' <summary>
        ''' Gets or sets the MFD information stored in a particular index.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                ' The index must be from 0 to Count - 1, or the underlying list throws
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add an instance to CDevice class to the end of the CDeviceList.
        ''' </summary>
        ''' <param name="value">The CDevice object</param>
        ''' <returns>The CDeviceList index at which the value has been added.</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CDevice) As Integer
            ' The return value is the new element's index, which equals Count - 1 after the add.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Returns the index of the specified instance of the CDevice.
        ''' </summary>
        ''' <param name="value">The CDevice object</param>
        ''' <returns>The index of an occurrence of value within the CDeviceList.</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CDevice) As Integer
            ' The underlying list compares with Equals(Object), and CDevice only overloads
            ' Equals(CDevice). Lookup is therefore by reference, not by field values.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Inserts and instance of the CDevice into the CDeviceList at the specified index.
        ''' </summary>
        ''' <param name="index">The zero-based index at which value will be inserted.</param>
        ''' <param name="value">The CDevice object</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            ' The index may equal Count, which appends at the end. Later elements shift up by one.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove the specified instance of the CDevice from the CDeviceList.
        ''' </summary>
        ''' <param name="value">The CDevice object to remove from the CDeviceList.</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CDevice)
            ' This removes the same instance only. If it is not present, the list is left
            ' unchanged.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Returns true if the value is found in the CDeviceList,
        ''' otherwise false.
        ''' </summary>
        ''' <param name="value">The CDevice object to locate in the CDeviceList</param>
        ''' <returns>True if the value is found in the CDeviceList, otherwise false.</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CDevice) As Boolean
            ' Like IndexOf, this matches the same instance only. An equal-valued copy is not
            ' found.
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Publish CDeviceList instance.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceList
            Dim objInfo As CDeviceList = New CDeviceList

            Dim i As Integer
            For i = 0 To Count - 1
                ' Each element is copied through CDevice.Copy, so the new list shares no CDevice
                ' instances with this one.
                objInfo.Add(Item(i).Copy())
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Providing equality of Instances.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean
            Dim i As Integer
            ' Nothing is never equal to a list, even an empty one.
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' Lists of different length are unequal before any element is compared.
            If objInfo.Count <> Count Then
                Return False
            End If
            For i = 0 To Count - 1
                ' Order matters: the same devices in a different order compare unequal. Each pair
                ' is compared field by field through CDevice.Equals.
                If Not objInfo.Item(i).Equals(Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

    End Class
End Namespace
