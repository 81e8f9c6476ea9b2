Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV515s

    <XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements IDevice

        Private myModelName As String
        Private myHostAddress As String
        Private myMacAddress As String
        Private mySysObjectId As String
        Private mySysName As String
        Private myFWVersion As String

        Private myDeviceData As CDeviceData
        Private myDeviceDataB01 As CDeviceData
        Private myDeviceDataB02 As CDeviceData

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
                ' Both flags are worked out again each time the OID is set, so IsOldMachine and
                ' IsNoneHddMachine always follow the last value given here. The constructor writes
                ' mySysObjectId directly, so until this setter runs a new device reports
                ' IsOldMachine True and IsNoneHddMachine False.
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

        End Sub

        '***************************************************************
        ' Object copy functions
        '***************************************************************
        Public Function Copy() As CDevice

            Dim tInst As New CDevice

            With tInst

                .ModelName = ModelName
                .HostAddress = HostAddress
                .MacAddress = MacAddress
                ' This goes through the property setter, so the copy recomputes IsOldMachine and
                ' IsNoneHddMachine from the same OID.
                .SysObjectId = SysObjectId
                .SysName = SysName
                .FWVersion = FWVersion

                ' The child objects are copied through their own Copy methods, so the new device
                ' does not share them with this one. Each of them must not be Nothing here.
                .DeviceData = DeviceData.Copy
                .DeviceDataB01 = DeviceDataB01.Copy
                .DeviceDataB02 = DeviceDataB02.Copy

            End With

            Return tInst

        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and the string properties on this side must not be Nothing.
        ''' Fields are compared in order and the first difference returns False.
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

            End With

            Return (True)

        End Function

        '===================================================================================
        'V513途中 IDevice実装
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' This returns a deep copy through Copy, typed as Object for ICloneable.
            Return Copy()
        End Function

        ''' <summary>
        ''' This is a fixed tag naming this data object set. Every instance returns the same value.
        ''' </summary>
        Public Function Key() As String Implements IDevice.Key
            Return "DataObjectV515s"
        End Function

        Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
            ' Only DeviceDataB02 holds the address-book data counted here. If any link on the path
            ' is Nothing, the function ends without Return and gives the Integer default 0.
            If Not Me.DeviceDataB02 Is Nothing Then
                If Not Me.DeviceDataB02.Address Is Nothing Then
                    If Not Me.DeviceDataB02.Address.AbbrCollection Is Nothing Then
                        Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount()
                    End If
                End If
            End If
        End Function

        Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
            ' Same rule as GetAbbrCount: a Nothing anywhere on the path gives 0.
            If Not Me.DeviceDataB02 Is Nothing Then
                If Not Me.DeviceDataB02.Address Is Nothing Then
                    If Not Me.DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
                        Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
                    End If
                End If
            End If
        End Function

        Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
            ' Same rule as GetAbbrCount: a Nothing anywhere on the path gives 0.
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
        ''' Each entry is a regular expression anchored with ^ and $. "." matches any character and
        ''' the trailing ".*" matches any tail, so "1.3.6.1.4.1.18334.1.1.1.2.1.58.2.7" matches the
        ''' first entry.
        ''' </summary>
        Private mySysOidTblIsOldDevice As String() = New String() _
                                        {"1.3.6.1.4.1.18334.1.1.1.2.1.58.2.*", _
                                          "1.3.6.1.4.1.18334.1.1.1.2.1.86.2.*", _
                                          "1.3.6.1.4.1.18334.1.1.1.2.1.87.2.*", _
                                          "1.3.6.1.4.1.18334.1.2.1.2.1.58.1.*", _
                                          "1.3.6.1.4.1.18334.1.2.1.2.1.86.2.*", _
                                          "1.3.6.1.4.1.18334.1.2.1.2.1.87.2.*"}
        Public Function chkOldDevice(ByVal sOid As String) As Boolean
            Dim res As Boolean = False
            If sOid IsNot Nothing AndAlso sOid.Length > 0 Then
                Dim i As Integer
                Try
                    ' This sorts the shared table in place on every call. The result does not
                    ' depend on the order, because any single match is enough.
                    System.Array.Sort(mySysOidTblIsOldDevice)
                    For i = 0 To mySysOidTblIsOldDevice.Length - 1
                        ' Any exception from the match is swallowed below, and the method then
                        ' returns False.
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
        ''' XmlIgnore keeps this out of the XML. It is rebuilt when SysObjectId is set during
        ''' deserialization.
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
        ''' Same matching rules as the old-device table. The flag defaults to False until
        ''' SysObjectId is set.
        ''' </summary>
        Private mySysOidTblNoneHddDevices As String() = New String() _
                                        {"1.3.6.1.4.1.18334.1.1.1.2.1.119.2.*", _
                                          "1.3.6.1.4.1.18334.1.1.1.2.1.120.2.*", _
                                          "1.3.6.1.4.1.18334.1.1.1.2.1.121.2.*"}
        Public Function chkNoneHdd(ByVal sOid As String) As Boolean
            Dim res As Boolean = False
            If sOid IsNot Nothing AndAlso sOid.Length > 0 Then
                Dim i As Integer
                Try
                    ' As in chkOldDevice, the sort has no effect on the result. Any exception
                    ' leaves res False.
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
        ''' This flag is not serialized either, and it is derived again from SysObjectId.
        ''' </summary>
        <XmlIgnore()> Public ReadOnly Property IsNoneHddMachine() As Boolean
            Get
                Return myNoneHddMachine
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Typed list of devices on top of CollectionBase. The indexer and Add, Insert and Remove only
    ''' accept CDevice at compile time.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CDevice

            Get
                ' An index outside 0 to Count - 1 throws from the underlying list.
                Return CType(List(index), CDevice)
            End Get

            Set(ByVal Value As CDevice)
                List(index) = Value
            End Set

        End Property

        Public Function Add(ByVal value As CDevice) As Integer

            Return (List.Add(value))

        End Function

        Public Function IndexOf(ByVal value As CDevice) As Integer

            ' List.IndexOf and List.Contains use Object.Equals, not the CDevice overload, so they
            ' find the same instance, not an equal copy.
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

            Dim iCnt As Integer
            Dim tInst As New CDeviceList

            For iCnt = 0 To Count - 1
                ' Each item is copied with CDevice.Copy, so a Nothing entry in the list would
                ' throw here.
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

            Dim iCnt As Integer

            ' A Nothing list counts as not equal, not as an error.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            For iCnt = 0 To Count - 1

                ' The comparison is order-sensitive: the same devices in a different order are not
                ' equal. Each item is compared with the CDevice overload of Equals.
                If objInfo(iCnt).Equals(Item(iCnt)) = False Then Return (False)

            Next

            Return (True)

        End Function

    End Class

End Namespace
