' Holds one device's identity strings (model name, host and MAC address, SysOID, SysName, firmware
' version) together with three CDeviceData blocks, and exposes them through the
' bt.psa.v2.DataObject.IDevice contract. Copy and Clone produce a deep copy by delegating each
' block to CDeviceData.Copy, and Equals compares the nine members in a fixed order. Both methods
' dereference every member without a null check, so they depend on the constructor having filled
' each one. The three count methods read only the address collections of DeviceDataB02 and fall
' back to 0 when any link in that chain is missing.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV727.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common

'================================================================================
' クラス名		：CDevice
' 機能			：装置詳細情報を取得データの構造をもつクラス
'--------------------------------------------------------------------------------
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV727
''' <summary>
''' Serialized by XmlSerializer under the XML type namespace "DataObject". The converters move
''' only the identity and the device data (authentication and address), so this version carries
''' no admin info, version, constraints or VLAN data.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
Public Class CDevice
    Implements bt.psa.v2.DataObject.IDevice

    'モデル名
    Private myModelName As String
    'MFP-IP'
    Private myHostAddress As String                     'MFPのIP
    'MACアドレス
    Private myMacAddress As String                      'MFPのMACアドレス
    'SysOID
    Private mySysObjectId As [String]
    'SysName
    Private mySysName As [String]
    'FWバージョン'
    Private myFWVersion As String                       'MFPのFwVersion
    '装置詳細データ
    Private myDeviceData As v4.DataObjectV727.Device.CDeviceData
    '装置詳細データ（B01：あらかじめ抜粋）
    Private myDeviceDataB01 As v4.DataObjectV727.Device.CDeviceData
    ''' <summary>
    ''' Only this block feeds GetAbbrCount, GetGroupAbbrCount and GetProgramKeyCount; DeviceData and
    ''' DeviceDataB01 are carried, copied and compared but never counted here.
    ''' </summary>
    Private myDeviceDataB02 As v4.DataObjectV727.Device.CDeviceData

    Public Property ModelName() As String Implements bt.psa.v2.DataObject.IDevice.ModelName
        Get
            Return myModelName
        End Get
        Set(ByVal value As String)
            myModelName = value
        End Set
    End Property

    Public Property HostAddress() As String Implements bt.psa.v2.DataObject.IDevice.HostAddress
        Get
            Return myHostAddress
        End Get
        Set(ByVal value As String)
            myHostAddress = value
        End Set
    End Property

    Public Property MacAddress() As String Implements bt.psa.v2.DataObject.IDevice.MacAddress
        Get
            Return myMacAddress
        End Get
        Set(ByVal value As String)
            myMacAddress = value
        End Set
    End Property

    Public Property SysObjectId() As String Implements bt.psa.v2.DataObject.IDevice.SysObjectId
        Get
            Return mySysObjectId
        End Get
        Set(ByVal value As String)
            mySysObjectId = value
        End Set
    End Property

    Public Property SysName() As String Implements bt.psa.v2.DataObject.IDevice.SysName
        Get
            Return mySysName
        End Get
        Set(ByVal value As String)
            mySysName = value
        End Set
    End Property

    Public Property FWVersion() As String Implements bt.psa.v2.DataObject.IDevice.FWVersion
        Get
            Return myFWVersion
        End Get
        Set(ByVal value As String)
            myFWVersion = value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts Nothing, but Copy and Equals then throw on this member; only
    ''' DeviceDataB02 is null-checked anywhere in this class.
    ''' </summary>
    Public Property DeviceData() As v4.DataObjectV727.Device.CDeviceData
        Get
            Return myDeviceData
        End Get
        Set(ByVal value As v4.DataObjectV727.Device.CDeviceData)
            myDeviceData = value
        End Set
    End Property

    Public Property DeviceDataB01() As v4.DataObjectV727.Device.CDeviceData
        Get
            Return myDeviceDataB01
        End Get
        Set(ByVal value As v4.DataObjectV727.Device.CDeviceData)
            myDeviceDataB01 = value
        End Set
    End Property

    Public Property DeviceDataB02() As v4.DataObjectV727.Device.CDeviceData
        Get
            Return myDeviceDataB02
        End Get
        Set(ByVal value As v4.DataObjectV727.Device.CDeviceData)
            myDeviceDataB02 = value
        End Set
    End Property

    Public Sub New()
        ' Every string starts empty and every object member is created, so Copy and Equals do not
        MyBase.New()
        myModelName = ""
        myHostAddress = ""
        myMacAddress = ""
        mySysObjectId = ""
        mySysName = ""
        myFWVersion = ""
        ' Each slot gets its own instance, so a fresh CDevice never shares a CDeviceData object
        ' between its three blocks or with another CDevice.
        myDeviceData = New DataObjectV727.Device.CDeviceData()
        myDeviceDataB01 = New DataObjectV727.Device.CDeviceData()
        myDeviceDataB02 = New DataObjectV727.Device.CDeviceData()

    End Sub

    '======================================================
    '処理概要：装置単体情報　深いコピー
    '入力：無し
    '返り値：自クラスのインスタンス
    '特記事項：無し
    Public Function Copy() As CDevice
        ' Object members go through their own Copy methods rather than being assigned, and a
        ' member set to Nothing makes this throw.
        Copy = New CDevice()
        With Copy
            ' Strings are shared rather than duplicated, which is enough because String is
            ' immutable, so neither instance can change the other's text.
            .ModelName = Me.ModelName
            .HostAddress = Me.HostAddress
            .MacAddress = Me.MacAddress
            .SysObjectId = Me.SysObjectId
            .SysName = Me.SysName
            .FWVersion = Me.FWVersion
            .DeviceData = Me.DeviceData.Copy()
            .DeviceDataB01 = Me.DeviceDataB01.Copy()
            .DeviceDataB02 = Me.DeviceDataB02.Copy()

        End With
    End Function

    '====================================================================================
    ' メソッド名	：Equals
    ' 機能			：自分自身と引数の内容が一致するかを判断する。
    ' 返り値		：True   ：一致する
    '				：False  ：一致しない
    ' 機能説明		：保持している全てのメンバを比較して、判断する。
    '--------------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CDevice) As Boolean
        ' Stops at the first differing member. A Nothing objInfo, or a Nothing member on this
        ' instance, throws.
        With objInfo
            ' String.Equals is ordinal and case-sensitive, so a ModelName of "ABC" against "abc"
            ' returns False; a Nothing string on the argument's side gives False rather than
            ' throwing.
            If Not ModelName.Equals(.ModelName) Then Return False
            If Not HostAddress.Equals(.HostAddress) Then Return False
            If Not MacAddress.Equals(.MacAddress) Then Return False
            If Not SysObjectId.Equals(.SysObjectId) Then Return False
            If Not SysName.Equals(.SysName) Then Return False
            If Not FWVersion.Equals(.FWVersion) Then Return False
            ' Each block is compared through its own Equals, so equality here is exactly as deep
            ' as CDeviceData defines it.
            If Not DeviceData.Equals(.DeviceData) Then Return False
            If Not DeviceDataB01.Equals(.DeviceDataB01) Then Return False
            If Not DeviceDataB02.Equals(.DeviceDataB02) Then Return False

            ' Reached only when all nine checks pass; until this assignment the function's
            ' implicit return value is False.
            Equals = True
        End With
    End Function


    ''' <summary>
    ''' Returns the same deep copy as Copy, typed as Object for ICloneable.
    ''' </summary>
    Function Clone() As Object Implements System.ICloneable.Clone
        Return Copy()
    End Function

    ''' <summary>
    ''' Returns a fixed identifier that is the same for every instance, not anything taken from the
    ''' device's data.
    ''' </summary>
    Public Function Key() As String Implements bt.psa.v2.DataObject.IDevice.Key
        Return "DataObjectV727"
    End Function

    ''' <summary>
    ''' The OrElse chain stops at the first Nothing, so later links are never dereferenced; when the
    ''' guard fails the function ends without Return and yields Integer's default of 0. Example: a
    ''' CDevice whose DeviceDataB02 was set to Nothing reports 0 abbreviation entries instead of
    ''' throwing.
    ''' </summary>
    Public Function GetAbbrCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetAbbrCount
        If Not (Me.DeviceDataB02 Is Nothing OrElse _
                Me.DeviceDataB02.Address Is Nothing OrElse _
                Me.DeviceDataB02.Address.AbbrCollection Is Nothing) Then

            Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount()
        End If

    End Function

    ''' <summary>
    ''' Same guarded walk as GetAbbrCount but ending at GroupAbbrCollection; any missing link gives
    ''' 0.
    ''' </summary>
    Public Function GetGroupAbbrCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetGroupAbbrCount
        If Not (Me.DeviceDataB02 Is Nothing OrElse _
                Me.DeviceDataB02.Address Is Nothing OrElse _
                Me.DeviceDataB02.Address.GroupAbbrCollection Is Nothing) Then

            Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
        End If

    End Function

    ''' <summary>
    ''' Same guarded walk ending at ProgramKeyCollection; any missing link gives 0.
    ''' </summary>
    Public Function GetProgramKeyCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetProgramKeyCount

        If Not (Me.DeviceDataB02 Is Nothing OrElse _
                Me.DeviceDataB02.Address Is Nothing OrElse _
                Me.DeviceDataB02.Address.ProgramKeyCollection Is Nothing) Then

            Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()

        End If

    End Function

End Class

End Namespace
