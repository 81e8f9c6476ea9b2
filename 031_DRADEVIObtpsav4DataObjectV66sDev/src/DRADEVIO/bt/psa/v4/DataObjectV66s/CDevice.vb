' Holds one device's identity strings and three CDeviceData payloads behind the v2 IDevice
' contract, plus a typed list for many such records. Assigning SysObjectId runs chkMono first,
' which tests the OID against four regex tables and caches the answer in myMonoMachine.
' XmlSerializer fills records through the same public setters, so the flag is rebuilt on load even
' though IsMonoMachine itself is not written. Copy and Equals walk every field and delegate to
' CDeviceData.Copy and Equals, so all three payloads must stay non-Nothing, which the constructor
' arranges. The three address-book counters read only DeviceDataB02.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device
Imports System.Xml.Serialization
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV66s

    ''' <summary>
    ''' Implements the v2 IDevice interface so callers of that contract can take a V66s record;
    ''' Clone, Key, the count methods and the six string properties fill that contract.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> Public Class CDevice
        Implements DRADEVIO.bt.psa.v2.DataObject.IDevice

        ''' <summary>
        ''' All six identity strings start as "" in New so the String.Equals calls in Equals can run
        ''' on a fresh record; a setter that stores Nothing makes Equals throw when it reaches that
        ''' field.
        ''' </summary>
        Private myModelName As String               '型式名
        Private myHostAddress As String             '機器IPアドレス
        Private myMacAddress As String              'Macアドレス
        Private mySysObjectId As String             'sysObjectID（OID)
        Private mySysName As String                 'sysName
        Private myFWVersion As String               'SC Firmware Version
        Private myDeviceData As Device.CDeviceData  'DeviceData:B注意!この構成だとどんどん鬼つえ〜にファットになるっぽい
        ''' <summary>
        ''' B01 and B02 are separate CDeviceData slots that Copy and Equals treat exactly like
        ''' DeviceData; only B02 feeds GetAbbrCount, GetGroupAbbrCount and GetProgramKeyCount.
        ''' </summary>
        Private myDeviceDataB01 As Device.CDeviceData
        Private myDeviceDataB02 As Device.CDeviceData

        '2010/03暫定追加
        Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

        ''' <summary>
        ''' Starts True and keeps that value until chkMono receives a non-empty OID; an OID that
        ''' matches no entry in any of the four tables then sets it False.
        ''' </summary>
        Private myMonoMachine As Boolean = True

        'Zeusのsysoidのマッチテーブル
        Private mySysOidTblIsZeusBK As String() = New String(27) _
        { "1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.101.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.102.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.102.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.108.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.108.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.109.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.109.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.110.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.110.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.111.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.111.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.112.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.112.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.101.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.102.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.102.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.108.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.108.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.109.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.109.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.110.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.110.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.111.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.111.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.112.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*" _
        }

        'Poseidonのsysoidのマッチテーブル
        Private mySysOidTblIsPoseidon As String() = New String(11) _
        { "1.3.6.1.4.1.18334.1.1.1.2.1.122.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.122.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.123.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.123.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.124.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.124.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.122.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.122.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.123.2.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.123.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.124.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.124.3.*" _
        }

        'Minerva-Sのsysoidのマッチテーブル
        Private mySysOidTblIsMinervaDRAVATRO As String() = New String(11) _
        { "1.3.6.1.4.1.18334.1.1.1.2.1.139.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.139.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.139.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.139.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.140.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.140.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.140.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.140.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.141.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.141.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.141.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.141.3.*" _
        }

        'Zeus-Sのsysoidのマッチテーブル
        Private mySysOidTblIsZeusDRAVATRO As String() = New String(15) _
        { "1.3.6.1.4.1.18334.1.1.1.2.1.156.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.156.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.156.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.156.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.157.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.157.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.157.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.157.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.158.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.158.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.158.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.158.3.*" _
          , "1.3.6.1.4.1.18334.1.1.1.2.1.159.2.*", "1.3.6.1.4.1.18334.1.1.1.2.1.159.3.*" _
          , "1.3.6.1.4.1.18334.1.2.1.2.1.159.2.*", "1.3.6.1.4.1.18334.1.2.1.2.1.159.3.*" _
        }

        ''' <summary>
        ''' Gives every string "" and each CDeviceData slot a fresh instance, so Copy, Equals and
        ''' the count methods find nothing Nothing on a new record.
        ''' </summary>
        Public Sub New()
            myModelName = ""
            myHostAddress = ""
            myMacAddress = ""
            mySysObjectId = ""
            mySysName = ""
            myFWVersion = ""
            myDeviceData = New Device.CDeviceData
            myDeviceDataB01 = New Device.CDeviceData
            myDeviceDataB02 = New Device.CDeviceData
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを返す
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        ''' <remarks>オブジェクトのコピーを返す</remarks>
        Public Function Copy() As CDevice
            ' Builds the copy through the public setters; assigning .SysObjectId runs chkMono on
            ' the new object, so its IsMonoMachine is recomputed from the OID rather than copied
            ' from this record.
            Dim objInfo As New CDevice
            With objInfo
                .ModelName = Me.ModelName
                .HostAddress = Me.HostAddress
                .MacAddress = Me.MacAddress
                .SysObjectId = Me.SysObjectId
                .SysName = Me.SysName
                .FWVersion = Me.FWVersion
                ' Each sub-object's own Copy is called, so none of these three may be Nothing on the
                ' source record.
                .DeviceData = Me.DeviceData.Copy
                .DeviceDataB01 = Me.DeviceDataB01.Copy
                .DeviceDataB02 = Me.DeviceDataB02.Copy

            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>内容が一致している場合true</returns>
        ''' <remarks>オブジェクトの比較を行う</remarks>
        Public Function Equals(ByVal objInfo As CDevice) As Boolean
            ' objInfo must be non-Nothing, since the first field access goes through it. Fields
            ' are compared in order with case-sensitive String.Equals and the first mismatch
            ' returns False, so "AB:CD" and "ab:cd" as MacAddress are unequal; IsMonoMachine is
            ' not compared.
            With objInfo
                If Not Me.ModelName.Equals(.ModelName) Then Return False
                If Not Me.HostAddress.Equals(.HostAddress) Then Return False
                If Not Me.MacAddress.Equals(.MacAddress) Then Return False
                If Not Me.SysObjectId.Equals(.SysObjectId) Then Return False
                If Not Me.SysName.Equals(.SysName) Then Return False
                If Not Me.FWVersion.Equals(.FWVersion) Then Return False
                ' The three payloads go through CDeviceData.Equals, which checks Authentication
                ' and then Address.
                If Not Me.DeviceData.Equals(.DeviceData) Then Return False
                If Not Me.DeviceDataB01.Equals(.DeviceDataB01) Then Return False
                If Not Me.DeviceDataB02.Equals(.DeviceDataB02) Then Return False
            End With
            Return True
        End Function


        ''' <summary>
        ''' 機器のsysoidを調べて汎用OIDであるか判断する。
        ''' </summary>
        ''' <returns>True: 汎用OIDである。</returns>
        ''' <remarks>汎用OIDであるかをチェックする</remarks>
        Public Function IsGeneric() As Boolean
            ' Select Case True takes the first Case whose expression is True:
            ' 1.3.6.1.4.1.18334.1.2.1.2.1.101.2.3 starts with sGenericSysOId and gives True, while
            ' 1.3.6.1.4.1.18334.1.1.1.2.1.101.2.3 falls to Case Else, whose (1 = 0) evaluates to
            ' False.
            Select Case True
                Case Me.mySysObjectId.StartsWith(sGenericSysOId)
                    Return True
                Case Else
                    '（仮）ALL No-Match
                    Return (1 = 0)
            End Select
        End Function

        ''' <summary>
        ''' Returns the deep copy made by Copy, typed as Object to meet IDevice.Clone.
        ''' </summary>
        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Clone
            Return Me.Copy
        End Function

        ''' <summary>
        ''' オブジェクト格納データのDataObjectバージョン判別(いつか使われるかも..)
        ''' ※必要かどうかは使われてみないと....
        ''' </summary>
        ''' <returns>DataObjectバージョン識別子</returns>
        ''' <remarks>データ処理のバージョン識別(読み込んだ時点で内コnvert必要)識別用</remarks>
        Public Function Key() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.Key
            ' Matches the namespace suffix DataObjectV66s and identifies which data layout this
            ' record holds.
            Return "DataObjectV66s"
        End Function

        ''' <summary>
        ''' 機器保持住所録件数を返す
        ''' </summary>
        ''' <returns>個別件数（個数）</returns>
        ''' <remarks>機器保持住所録件数を返す</remarks>
        Public Function GetAbbrCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetAbbrCount
            ' Walks DeviceDataB02, then Address, then AbbrCollection and returns GetEntryCount; if
            ' any link is Nothing no Return runs and the function yields Integer's default, 0.
            If Not Me.DeviceDataB02 Is Nothing AndAlso _
                Not Me.DeviceDataB02.Address Is Nothing AndAlso _
                Not Me.DeviceDataB02.Address.AbbrCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount
            End If
        End Function

        ''' <summary>
        ''' 機器保持グループ住所録件数を返す
        ''' </summary>
        ''' <returns>個別件数（個数）</returns>
        ''' <remarks>機器保持グループ住所録件数を返す</remarks>
        Public Function GetGroupAbbrCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetGroupAbbrCount
            ' Same guarded walk as GetAbbrCount but ending at GroupAbbrCollection; a broken chain
            ' gives 0.
            If Not Me.DeviceDataB02 Is Nothing AndAlso _
                    Not Me.DeviceDataB02.Address Is Nothing AndAlso _
                    Not Me.DeviceDataB02.Address.GroupAbbrCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount
            End If
        End Function

        ''' <summary>
        ''' プログラムキー住所録件数を返す
        ''' </summary>
        ''' <returns>個別件数（個数）</returns>
        ''' <remarks>プログラムキー住所録件数を返す</remarks>
        Public Function GetProgramKeyCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.GetProgramKeyCount
            ' Same guarded walk ending at ProgramKeyCollection; a broken chain gives 0.
            If Not Me.DeviceDataB02 Is Nothing AndAlso _
                Not Me.DeviceDataB02.Address Is Nothing AndAlso _
                Not Me.DeviceDataB02.Address.ProgramKeyCollection Is Nothing Then
                Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount
            End If
        End Function

        ''' <summary>
        ''' A Nothing or empty OID leaves myMonoMachine untouched, so a record whose OID was never
        ''' set reports True.
        ''' </summary>
        Public Sub chkMono(ByVal sOid As String)
            If sOid IsNot Nothing AndAlso sOid.Length > 0 Then
                Dim ismono As Boolean = False
                ' An exception anywhere in the four loops is caught and dropped before the
                ' assignment at the end, so myMonoMachine keeps its previous value.
                Try
                    For i As Integer = 0 To mySysOidTblIsPoseidon.Length - 1 Step 1
                        ' Each entry becomes an anchored regular expression such as
                        ' ^1.3.6.1.4.1.18334.1.1.1.2.1.122.2.*$; the trailing .* accepts any
                        ' suffix, so 1.3.6.1.4.1.18334.1.1.1.2.1.122.2.7 matches the first entry
                        ' of this table.
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsPoseidon(i) & "$") = True Then
                            ismono = True
                        End If
                        If ismono Then Exit For
                    Next i
                    ' ismono carries across all four loops: once an earlier table has matched,
                    ' each later loop runs one Regex test and then leaves on its first pass.
                    For i As Integer = 0 To mySysOidTblIsZeusBK.Length - 1 Step 1
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(i) & "$") = True Then
                            ismono = True
                        End If
                        If ismono Then Exit For
                    Next i
                    For i As Integer = 0 To mySysOidTblIsMinervaDRAVATRO.Length - 1 Step 1
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsMinervaDRAVATRO(i) & "$") = True Then
                            ismono = True
                        End If
                        If ismono Then Exit For
                    Next i
                    For i As Integer = 0 To mySysOidTblIsZeusDRAVATRO.Length - 1 Step 1
                        If Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusDRAVATRO(i) & "$") = True Then
                            ismono = True
                        End If
                        If ismono Then Exit For
                    Next i

                    ' Reached only when no exception occurred: a match in any of the four tables
                    ' stores True, no match stores False.
                    Me.myMonoMachine = ismono
                Catch ex As Exception

                End Try
            End If
        End Sub

        ''' <summary>
        ''' Left out of the XML; after deserialization the value comes from chkMono running inside
        ''' the SysObjectId setter.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property IsMonoMachine() As Boolean
            Get
                Return Me.myMonoMachine
            End Get
        End Property

        ''' <summary>型式名</summary>
        Public Property ModelName() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.ModelName
            Get
                Return Me.myModelName
            End Get
            Set(ByVal Value As String)
                Me.myModelName = Value
            End Set
        End Property

        ''' <summary>機器IPアドレス</summary>
        Public Property HostAddress() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.HostAddress
            Get
                Return Me.myHostAddress
            End Get
            Set(ByVal Value As String)
                Me.myHostAddress = Value
            End Set
        End Property

        ''' <summary>Macアドレス</summary>
        Public Property MacAddress() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.MacAddress
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value
            End Set
        End Property

        ''' <summary>sysObjectID（OID)</summary>
        Public Property SysObjectId() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysObjectId
            Get
                Return Me.mySysObjectId
            End Get
            Set(ByVal Value As String)
                ' chkMono inspects the incoming value before it is stored, which keeps
                ' IsMonoMachine in step with the OID on every assignment, including XML load and
                ' Copy.
                chkMono(Value)
                Me.mySysObjectId = Value
            End Set
        End Property

        ''' <summary>sysName</summary>
        Public Property SysName() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.SysName
            Get
                Return Me.mySysName
            End Get
            Set(ByVal Value As String)
                Me.mySysName = Value
            End Set
        End Property

        ''' <summary>SC Firmware Version</summary>
        Public Property FWVersion() As String Implements DRADEVIO.bt.psa.v2.DataObject.IDevice.FWVersion
            Get
                Return Me.myFWVersion
            End Get
            Set(ByVal Value As String)
                Me.myFWVersion = Value
            End Set
        End Property

        ''' <summary>DeviceData:注意!この構成だとどんどん鬼つえ〜にファットになるっぽい</summary>
        Public Property DeviceData() As Device.CDeviceData
            Get
                Return Me.myDeviceData
            End Get
            Set(ByVal Value As Device.CDeviceData)
                ' Stores Nothing as given, after which Copy and Equals throw on this record
                ' because both call into DeviceData without a check.
                Me.myDeviceData = Value
            End Set
        End Property

        ''' <summary>Device Data</summary>
        Public Property DeviceDataB01() As Device.CDeviceData
            Get
                Return Me.myDeviceDataB01
            End Get
            Set(ByVal Value As Device.CDeviceData)
                Me.myDeviceDataB01 = Value
            End Set
        End Property

        ''' <summary>Device Data</summary>
        Public Property DeviceDataB02() As Device.CDeviceData
            Get
                Return Me.myDeviceDataB02
            End Get
            Set(ByVal Value As Device.CDeviceData)
                ' The three count methods read only this slot and return 0 when it, its Address or
                ' the relevant collection is Nothing.
                Me.myDeviceDataB02 = Value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' Typed wrapper over CollectionBase: each member forwards to the inner List, and Item casts
    ''' entries back to CDevice.
    ''' </summary>
    <XmlType(Namespace:="DataObject")> Public Class CDeviceList
        Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
                ' inner list.
                Return CType(List.Item(index), CDevice)
            End Get
            Set(ByVal value As CDevice)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CDevice) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CDevice) As Integer
            ' IndexOf, Remove and Contains go through List, which uses Object.Equals; CDevice's
            ' Equals takes a CDevice argument and does not override Object.Equals, so these find a
            ' record by reference, not by content.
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
        ''' オブジェクトのコピーを返す
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        ''' <remarks>オブジェクトのコピーを返す</remarks>
        Public Function Copy() As CDeviceList
            ' Deep copy: each element is replaced by its own CDevice.Copy in the same order, so
            ' changes to the copy's records leave this list unchanged.
            Dim objInfo As New CDeviceList
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function
        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>内容が一致している場合true</returns>
        ''' <remarks>オブジェクトの比較を行う</remarks>
        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean
            ' Nothing or a different Count gives False; otherwise elements are compared pairwise
            ' by index, so the same records in another order are unequal.
            If objInfo Is Nothing OrElse objInfo.Count <> Me.Count Then
                Return False
            Else
                For i As Integer = 0 To Me.Count - 1
                    ' Calls CDevice.Equals on objInfo's element with this list's element as the
                    ' argument, so the element in objInfo must be non-Nothing.
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next
            End If
            Return True
        End Function
    End Class
End Namespace
