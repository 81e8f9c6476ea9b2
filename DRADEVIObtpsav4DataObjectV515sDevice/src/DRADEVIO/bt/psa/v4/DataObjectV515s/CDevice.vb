' Holds one device's identity strings, three CDeviceData blocks, admin and version info and a
' constraints list, and CDeviceList keeps devices in order. Copy builds a deep copy by calling
' Copy on every sub-object, and Equals compares the same twelve members. Lookups read DeviceData's
' general info and map its strings to enum values with fixed defaults. Setting SysObjectId matches
' the value against two pattern tables and caches whether it is an old model and whether it has no
' hard disk.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV515s

    ''' <summary>
    ''' Places the serialized type in the DataObject XML namespace.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements IDevice

        Private myModelName As String
        Private myHostAddress As String
        Private myMacAddress As String
        Private mySysObjectId As String
        Private mySysName As String
        Private myFWVersion As String

        ''' <summary>
        ''' DeviceData feeds the market, fls and fax lookups, and DeviceDataB02 feeds the three
        ''' entry counts. DeviceDataB01 is used here only in Copy and Equals.
        ''' </summary>
        Private myDeviceData As CDeviceData
        Private myDeviceDataB01 As CDeviceData
        Private myDeviceDataB02 As CDeviceData

        Private myAdminDeviceInfo As CDeviceAdminInfo
        Private myDeviceVersionInf As CDeviceVersionInf
        Private myConstraintsDataList As CConstraintsDataList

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
                ' The flags are recomputed on every set, before the value is stored. The
                ' constructor writes mySysObjectId directly, so a new instance keeps IsOldMachine
                ' True and IsNoneHddMachine False until this setter runs.
                myOldMachine = chkOldDevice(Value)
                myNoneHddMachine = chkNoneHdd(Value)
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

        Public Property FWVersion() As String Implements IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal Value As String)
                myFWVersion = Value
            End Set
        End Property

        Public Property DeviceData() As CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceData = Value
            End Set
        End Property

        Public Property DeviceDataB01() As CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceDataB01 = Value
            End Set
        End Property

        Public Property DeviceDataB02() As CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal Value As CDeviceData)
                myDeviceDataB02 = Value
            End Set
        End Property

        Public Property AdminDeviceInfo() As CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal Value As CDeviceAdminInfo)
                myAdminDeviceInfo = Value
            End Set
        End Property

        Public Property DeviceVersionInf() As CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal Value As CDeviceVersionInf)
                myDeviceVersionInf = Value
            End Set
        End Property

        Public Property ConstraintsDataList() As CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal Value As CConstraintsDataList)
                myConstraintsDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' Every string starts empty and every sub-object as a new instance, so Copy and Equals can
        ''' call members on all of them.
        ''' </summary>
        Public Sub New()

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
            myDeviceVersionInf = New CDeviceVersionInf
            myConstraintsDataList = New CConstraintsDataList

        End Sub

        '***************************************************************
        ' Object copy functions
        '***************************************************************
        Public Function Copy() As CDevice

            ' All six sub-objects must be non-Nothing. Setting SysObjectId through the property
            ' recomputes the flags instead of copying them: a fresh device reports IsOldMachine
            ' True, but its copy reports False because the setter sees an empty OID.
            Dim tInst As New CDevice

            With tInst

                .ModelName = ModelName
                .HostAddress = HostAddress
                .MacAddress = MacAddress
                .SysObjectId = SysObjectId
                .SysName = SysName
                .FWVersion = FWVersion

                .DeviceData = DeviceData.Copy
                .DeviceDataB01 = DeviceDataB01.Copy
                .DeviceDataB02 = DeviceDataB02.Copy

                .AdminDeviceInfo = AdminDeviceInfo.Copy
                .DeviceVersionInf = DeviceVersionInf.Copy
                .ConstraintsDataList = ConstraintsDataList.Copy

            End With

            Return tInst

        End Function

        ''' <summary>
        ''' Compares the twelve members in a fixed order and returns at the first mismatch; the two
        ''' cached flags are not compared. The argument must not be Nothing, and a string set to
        ''' Nothing on this side makes String.Equals throw.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean

            Dim objTmp As CDevice
            objTmp = objInfo

            With objTmp

                If ModelName.Equals(.ModelName) = False Then Return (False)
                If HostAddress.Equals(.HostAddress) = False Then Return (False)
                If MacAddress.Equals(.MacAddress) = False Then Return (False)
                If SysObjectId.Equals(.SysObjectId) = False Then Return (False)
                If SysName.Equals(.SysName) = False Then Return (False)
                If FWVersion.Equals(.FWVersion) = False Then Return (False)

                If DeviceData.Equals(.DeviceData) = False Then Return (False)
                If DeviceDataB01.Equals(.DeviceDataB01) = False Then Return (False)
                If DeviceDataB02.Equals(.DeviceDataB02) = False Then Return (False)

                If AdminDeviceInfo.Equals(.AdminDeviceInfo) = False Then Return (False)
                If DeviceVersionInf.Equals(.DeviceVersionInf) = False Then Return (False)
                If ConstraintsDataList.Equals(.ConstraintsDataList) = False Then Return (False)

            End With

            Return (True)

        End Function

        '***************************************************************
        ' He know What Market he is in
        '***************************************************************
        Public Function WhatIsMyMarketArea() As CEnumDefine.MarketAreaType
            ' Reads a four-member chain from DeviceData, where any Nothing link raises
            ' NullReferenceException. Only the three literal strings are recognized; any other
            ' value, Nothing included, falls to the Else branch.
            Dim tStr As String = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea

            Select Case tStr
                Case "Japan" : Return CEnumDefine.MarketAreaType.Japan
                Case "NorthAmerica" : Return CEnumDefine.MarketAreaType.NorthAmerica
                Case "Europe" : Return CEnumDefine.MarketAreaType.Europe
                Case Else : Return CEnumDefine.MarketAreaType.NorthAmerica
            End Select
            'call defult NorthAmercia

        End Function
        ''' <summary>
        ''' Maps Fls1 through Fls6 to the matching member, and any other value, Nothing included, to
        ''' Fls1. An unknown setting therefore cannot be told apart from a real Fls1.
        ''' </summary>
        Public Function WhatIsMyFoolsCap() As CEnumDefine.FoolsCapType

            Dim tStr As String = Me.myDeviceData.DeviceAdminSetting. _
                                DeviceDetailInfo.DeviceGeneralInfo.Fls

            '''''Select type roop up 

            Select Case tStr
                Case "Fls1" : Return CEnumDefine.FoolsCapType.Fls1
                Case "Fls2" : Return CEnumDefine.FoolsCapType.Fls2
                Case "Fls3" : Return CEnumDefine.FoolsCapType.Fls3
                Case "Fls4" : Return CEnumDefine.FoolsCapType.Fls4
                Case "Fls5" : Return CEnumDefine.FoolsCapType.Fls5
                Case "Fls6" : Return CEnumDefine.FoolsCapType.Fls6
                Case Else : Return CEnumDefine.FoolsCapType.Fls1
            End Select

        End Function

        ''' <summary>
        ''' The binary search needs this table to stay sorted in String.Compare order. Each code's
        ''' position is cast directly to FaxMarketAreaType, so AR is cast from 0 and ZA from 32;
        ''' inserting or reordering codes changes the value every later code yields.
        ''' </summary>
        Private FaxMarketAreaTbl As String() = New String() _
                                            {"AR", "AT", "AU", "BE", "BR", _
                                              "CA", "CH", "CN", "DE", "DK", _
                                              "ES", "EU", "FI", "FR", "GB", _
                                              "HK", "IE", "IT", "JP", "KR", _
                                              "MY", "NL", "NO", "NZ", "OT", _
                                              "PL", "PT", "SA", "SE", "SG", _
                                              "TW", "US", "ZA"}
        ''' <summary>
        ''' Returns the table index of key, or -1 for Nothing, an empty string or an unknown code.
        ''' For example, JP starts with bounds 0 and 32, probes 16 (IE), 24 (OT) and 20 (MY), then
        ''' matches at 18.
        ''' </summary>
        Private Function FaxMarketArea_BSearch(ByVal key As String) As Integer
            Dim index As Integer
            Dim I1 As Integer = 0, I2 As Integer = FaxMarketAreaTbl.Length - 1

            If key Is Nothing OrElse key = "" Then Return -1

            Do While I1 <= I2
                ' The / operator yields a Double, rounded to the nearest even integer on
                ' assignment, so (17 + 32) / 2 = 24.5 becomes 24. The result always lies between
                ' I1 and I2, which keeps the search in bounds.
                index = (I1 + I2) / 2
                Select Case String.Compare(key, FaxMarketAreaTbl(index))
                    Case 0
                        Return index
                    Case Is > 0
                        I1 = index + 1
                    Case Else
                        I2 = index - 1
                End Select
            Loop
            Return -1
        End Function
        ''' <summary>
        ''' Returns the enum value at the found position, or JP when the code is missing or unknown.
        ''' Like the other lookups, it needs every link of the general-info chain to be non-Nothing.
        ''' </summary>
        Public Function WhatIsMyFaxMarketArea() As CEnumDefine.FaxMarketAreaType
            With myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                Dim tmp As Integer = FaxMarketArea_BSearch(.FaxMarketArea)
                If tmp <> -1 Then Return CType(tmp, CEnumDefine.FaxMarketAreaType)
            End With

            Return CEnumDefine.FaxMarketAreaType.JP
        End Function

        '===================================================================================
        'V513途中 IDevice実装
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Returns the same deep copy as Copy, typed as Object for ICloneable.
            Return Copy()
        End Function

        Public Function Key() As String Implements IDevice.Key
            ' A fixed identifier, the same for every instance.
            Return "DataObjectV515s"
        End Function

        Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
            ' If DeviceDataB02, its Address or the collection is Nothing, no Return runs and the
            ' function yields Integer's default 0, so a missing collection reads as zero entries.
            If Not Me.DeviceDataB02 Is Nothing Then
                If Not Me.DeviceDataB02.Address Is Nothing Then
                    If Not Me.DeviceDataB02.Address.AbbrCollection Is Nothing Then
                        Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount()
                    End If
                End If
            End If
        End Function

        Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
            ' Same pattern over the group collection; any Nothing link gives 0.
            If Not Me.DeviceDataB02 Is Nothing Then
                If Not Me.DeviceDataB02.Address Is Nothing Then
                    If Not Me.DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
                        Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
                    End If
                End If
            End If
        End Function

        Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
            ' Same pattern over the program-key collection, also 0 when any link is Nothing.
            If Not Me.DeviceDataB02 Is Nothing Then
                If Not Me.DeviceDataB02.Address Is Nothing Then
                    If Not Me.DeviceDataB02.Address.ProgramKeyCollection Is Nothing Then
                        Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
                    End If
                End If
            End If
        End Function
        '===================================================================================
        '旧型機 12/01 V5.10-022
        Private myOldMachine As Boolean = True
        ''' <summary>
        ''' Each entry is used as a regular expression anchored at both ends. Its dots match any
        ''' single character, and the trailing .* matches any rest, including none. For example,
        ''' 1.3.6.1.4.1.18334.1.1.1.2.1.58.2.5 matches the first entry.
        ''' </summary>
        Private mySysOidTblIsOldDevice As String() = New String() _
                                        {"1.3.6.1.4.1.18334.1.1.1.2.1.58.2.*", _
                                          "1.3.6.1.4.1.18334.1.1.1.2.1.86.2.*", _
                                          "1.3.6.1.4.1.18334.1.1.1.2.1.87.2.*", _
                                          "1.3.6.1.4.1.18334.1.2.1.2.1.58.1.*", _
                                          "1.3.6.1.4.1.18334.1.2.1.2.1.86.2.*", _
                                          "1.3.6.1.4.1.18334.1.2.1.2.1.87.2.*"}
        ''' <summary>
        ''' Returns True at the first entry that matches the whole OID, and False for Nothing, empty
        ''' or unmatched input. The table is sorted in place on each call, which only changes the
        ''' order in which entries are tried. A swallowed exception can only occur before a match,
        ''' so it leaves False.
        ''' </summary>
        Public Function chkOldDevice(ByVal sOid As String) As Boolean
            Dim res As Boolean = False
            If sOid IsNot Nothing AndAlso sOid.Length > 0 Then
                Dim i As Integer
                Try
                    System.Array.Sort(mySysOidTblIsOldDevice)
                    For i = 0 To mySysOidTblIsOldDevice.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsOldDevice(i) & "$") Then
                            res = True '旧製品
                        End If
                        If res Then Exit For
                    Next
                Catch ex As Exception
                End Try
            End If
            Return res
        End Function
        ''' <summary>
        ''' Cached by the SysObjectId setter rather than computed on read, and left out of XML by
        ''' XmlIgnore.
        ''' </summary>
        <XmlIgnore()> Public ReadOnly Property IsOldMachine() As Boolean
            Get
                Return myOldMachine
            End Get
        End Property
        'ここまで

        'ハードディスクの無機種の判定
        Private myNoneHddMachine As Boolean = False
        ''' <summary>
        ''' Same pattern rules as the old-device table: anchored match, dots match any character,
        ''' and the trailing .* matches any suffix.
        ''' </summary>
        Private mySysOidTblNoneHddDevices As String() = New String() _
                                        {"1.3.6.1.4.1.18334.1.1.1.2.1.119.2.*", _
                                          "1.3.6.1.4.1.18334.1.1.1.2.1.120.2.*", _
                                          "1.3.6.1.4.1.18334.1.1.1.2.1.121.2.*"}
        ''' <summary>
        ''' Works like chkOldDevice over the no-hard-disk table: True on the first full match, False
        ''' for Nothing, empty, unmatched input or a swallowed exception.
        ''' </summary>
        Public Function chkNoneHdd(ByVal sOid As String) As Boolean
            Dim res As Boolean = False
            If sOid IsNot Nothing AndAlso sOid.Length > 0 Then
                Dim i As Integer
                Try
                    System.Array.Sort(mySysOidTblNoneHddDevices)
                    For i = 0 To mySysOidTblNoneHddDevices.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblNoneHddDevices(i) & "$") Then
                            res = True
                        End If
                        If res Then Exit For
                    Next
                Catch ex As Exception
                End Try
            End If
            Return res
        End Function
        ''' <summary>
        ''' Cached by the SysObjectId setter; starts False and is left out of XML by XmlIgnore.
        ''' </summary>
        <XmlIgnore()> Public ReadOnly Property IsNoneHddMachine() As Boolean
            Get
                Return myNoneHddMachine
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Ordered, typed list of CDevice built on CollectionBase, placed in the DataObject XML
    ''' namespace.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits CollectionBase

        ''' <summary>
        ''' Out-of-range indexes raise ArgumentOutOfRangeException, and CollectionBase rejects
        ''' Nothing on set and insert.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CDevice

            Get
                Return CType(List(index), CDevice)
            End Get

            Set(ByVal Value As CDevice)
                List(index) = Value
            End Set

        End Property

        Public Function Add(ByVal value As CDevice) As Integer

            Return (List.Add(value))

        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains use Object.Equals, which CDevice does not override, so only
        ''' the same instance is found, not an equal copy.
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

            ' If value is not of type CDevice, this will return false.
            Return (List.Contains(value))

        End Function

        '/////////////////////////////////////////////////////////////////////////
        'Input   : なし
        'Output  : なし
        'Return  : Object - データのコピーインスタンス
        'Describe: データのコピー
        '/////////////////////////////////////////////////////////////////////////
        Public Function Copy() As CDeviceList

            ' Each device is copied through CDevice.Copy in index order, so the new list shares no
            ' CDevice instance with this one.
            Dim iCnt As Integer
            Dim tInst As New CDeviceList

            For iCnt = 0 To Count - 1
                tInst.Add(Item(iCnt).Copy())
            Next

            Copy = tInst

        End Function

        '/////////////////////////////////////////////////////////////////////////
        'Input   : objInfo - 比較対象のデータ
        'Output  : なし
        'Return  : Boolean - True:一致 , False:不一致
        'Describe: データの比較
        '/////////////////////////////////////////////////////////////////////////
        Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean

            ' Equal only if the counts match and each pair at the same index passes
            ' CDevice.Equals. The call runs on the argument's item, so that item's strings must be
            ' non-Nothing.
            Dim iCnt As Integer

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            For iCnt = 0 To Count - 1

                If objInfo(iCnt).Equals(Item(iCnt)) = False Then Return (False)

            Next

            Return (True)

        End Function

    End Class

End Namespace
