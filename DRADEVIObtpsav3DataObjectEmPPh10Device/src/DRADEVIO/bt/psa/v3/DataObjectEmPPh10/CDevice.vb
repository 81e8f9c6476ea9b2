' Holds what is known about one device: identification strings, three CDeviceData blocks,
' connection settings, the login outcome and failure details, exposed partly through IDevice.
' Every string field starts as "" rather than Nothing, which lets Equals call .Equals on each one
' directly. Copy rebuilds the object field by field, deep-copying the CDeviceData blocks through
' CDeviceData.Copy but sharing the Certificate reference, and Clone hands that copy back for
' IDevice. Key and the three count functions return fixed values whatever the object holds.
Option Strict On
Imports System
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device
Imports System.Security.Cryptography.X509Certificates

Namespace Global.DRADEVIO.bt.psa.v3.DataObjectEmPPh10

''' <summary>
''' 機器情報クラス
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
Public Class CDevice
    Implements IDevice

#Region " Private変数定義 "
    ''' <summary>
    ''' 機種名
    ''' </summary>
    Private myModelName As String = ""
    ''' <summary>
    ''' Host名称
    ''' </summary>
    Private myHostAddress As String = ""
    ''' <summary>
    ''' MacAddress
    ''' </summary>
    Private myMacAddress As String = ""
    ''' <summary>
    ''' SysObjectId
    ''' </summary>
    Private mySysObjectId As String = ""
    ''' <summary>
    ''' SysName
    ''' </summary>
    Private mySysName As String = ""
    ''' <summary>
    ''' FirmWare版数
    ''' </summary>
    Private myFWVersion As String = ""
    ''' <summary>
    ''' デバイスデータ
    ''' </summary>
    Private myDeviceData As New CDeviceData
    ''' <summary>
    ''' DeviceDataB01 and DeviceDataB02 are separate CDeviceData instances alongside DeviceData.
    ''' Copy and Equals handle each one on its own.
    ''' </summary>
    Private myDeviceDataB01 As New CDeviceData
    Private myDeviceDataB02 As New CDeviceData
    ''' <summary>
    ''' パスワード
    ''' </summary>
    Private myDevicePassword As String = ""
    ''' <summary>
    ''' 接続ポート番号
    ''' </summary>
    Private myDevicePortNo As String = ""
    ''' <summary>
    ''' プロジェクト内設定名称
    ''' </summary>
    Private myProjectDeviceName As String = ""
    ''' <summary>
    ''' ログインの結果
    ''' </summary>
    Private myLoginResult As Boolean = False
    ''' <summary>
    ''' 証明書
    ''' </summary>
    Private myCertificate As X509Certificate = Nothing
    ''' <summary>
    ''' 失敗した場合の内容
    ''' </summary>
    Private myResult As String = ""
    ''' <summary>
    ''' 失敗した場合のエラー内容
    ''' </summary>
    Private myErrMesResourceNo As String = ""

#End Region

#Region " Property宣言 "
    ''' <summary>
    ''' 機種名
    ''' </summary>
    Public Property ModelName() As String Implements IDevice.ModelName
        Set(ByVal value As String)
            myModelName = value
        End Set
        Get
            Return Me.myModelName
        End Get
    End Property

    ''' <summary>
    ''' Host名称
    ''' </summary>
    Public Property HostAddress() As String Implements IDevice.HostAddress
        Set(ByVal value As String)
            myHostAddress = value
        End Set
        Get
            Return Me.myHostAddress
        End Get
    End Property

    ''' <summary>
    ''' MacAddress
    ''' </summary>
    Public Property MacAddress() As String Implements IDevice.MacAddress
        Set(ByVal value As String)
            myMacAddress = value
        End Set
        Get
            Return Me.myMacAddress
        End Get
    End Property

    ''' <summary>
    ''' SysObjectId
    ''' </summary>
    Public Property SysObjectId() As String Implements IDevice.SysObjectId
        Set(ByVal value As String)
            mySysObjectId = value
        End Set
        Get
            Return Me.mySysObjectId
        End Get
    End Property

    ''' <summary>
    ''' SysName
    ''' </summary>
    Public Property SysName() As String Implements IDevice.SysName
        Set(ByVal value As String)
            mySysName = value
        End Set
        Get
            Return Me.mySysName
        End Get
    End Property

    ''' <summary>
    ''' FirmWare版数
    ''' </summary>
    Public Property FWVersion() As String Implements IDevice.FWVersion
        Set(ByVal value As String)
            myFWVersion = value
        End Set
        Get
            Return Me.myFWVersion
        End Get
    End Property

    ''' <summary>
    ''' デバイスデータ
    ''' </summary>
    Public Property DeviceData() As CDeviceData
        Set(ByVal value As CDeviceData)
            ' Assigning Nothing to this property, or to DeviceDataB01 or DeviceDataB02, makes Copy
            ' and Equals throw, because both call members of these blocks without a check.
            myDeviceData = value
        End Set
        Get
            Return Me.myDeviceData
        End Get
    End Property
    Public Property DeviceDataB01() As CDeviceData
        Set(ByVal value As CDeviceData)
            myDeviceDataB01 = value
        End Set
        Get
            Return Me.myDeviceDataB01
        End Get
    End Property
    Public Property DeviceDataB02() As CDeviceData
        Set(ByVal value As CDeviceData)
            myDeviceDataB02 = value
        End Set
        Get
            Return Me.myDeviceDataB02
        End Get
    End Property

    ''' <summary>
    ''' パスワード
    ''' </summary>
    Public Property DevicePassword() As String
        Set(ByVal value As String)
            myDevicePassword = value
        End Set
        Get
            Return Me.myDevicePassword
        End Get
    End Property

    ''' <summary>
    ''' 接続ポート番号
    ''' </summary>
    Public Property DevicePortNo() As String
        Set(ByVal value As String)
            myDevicePortNo = value
        End Set
        Get
            Return Me.myDevicePortNo
        End Get
    End Property

    ''' <summary>
    ''' プロジェクト内設定名称
    ''' </summary>
    Public Property ProjectDeviceName() As String
        Set(ByVal value As String)
            myProjectDeviceName = value
        End Set
        Get
            Return Me.myProjectDeviceName
        End Get
    End Property

    ''' <summary>
    ''' ログインの結果
    ''' </summary>
    Public Property LoginResult() As Boolean
        Set(ByVal value As Boolean)
            myLoginResult = value
        End Set
        Get
            Return Me.myLoginResult
        End Get
    End Property

    ''' <summary>
    ''' 証明書
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property Certificate() As X509Certificate
        Set(ByVal value As X509Certificate)
            ' Because of XmlIgnore, the certificate is not written during XML serialization, so a
            ' CDevice read back from XML has Certificate = Nothing.
            myCertificate = value
        End Set
        Get
            Return Me.myCertificate
        End Get
    End Property

    ''' <summary>
    ''' 失敗した場合の内容
    ''' </summary>
    Public Property Result() As String
        Set(ByVal value As String)
            myResult = value
        End Set
        Get
            Return Me.myResult
        End Get
    End Property

    ''' <summary>
    ''' 失敗した場合のエラー内容
    ''' </summary>
    Public Property ErrMesResourceNo() As String
        Set(ByVal value As String)
            myErrMesResourceNo = value
        End Set
        Get
            Return Me.myErrMesResourceNo
        End Get
    End Property

#End Region


#Region " CDeviceコンストラクタ "
    ''' <summary>
    ''' CDeviceコンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region " Copy "
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns>CDevice</returns>
    Public Function Copy() As CDevice
        ' Strings are immutable, so assigning them copies them in effect. The three CDeviceData
        ' blocks get new instances through their own Copy, so later changes to the copy's
        ' Authentication do not reach this object.
        Dim newObj As New CDevice
        With newObj
            .ModelName = Me.ModelName
            .HostAddress = Me.HostAddress
            .MacAddress = Me.MacAddress
            .SysObjectId = Me.SysObjectId
            .SysName = Me.SysName
            .FWVersion = Me.FWVersion
            .DeviceData = Me.DeviceData.Copy
            .DeviceDataB01 = Me.DeviceDataB01.Copy
            .DeviceDataB02 = Me.DeviceDataB02.Copy
            .DevicePassword = Me.DevicePassword
            .DevicePortNo = Me.DevicePortNo
            .ProjectDeviceName = Me.ProjectDeviceName
            .LoginResult = Me.LoginResult
            ' Assigned by reference: the copy and the original point at the same X509Certificate
            ' object.
            .Certificate = Me.Certificate
            .Result = Me.Result
            .ErrMesResourceNo = Me.ErrMesResourceNo
        End With

        Return newObj

    End Function
#End Region

#Region " Equals "
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo">内容</param>
    ''' <returns>bool</returns>
    Public Function Equals(ByVal objInfo As CDevice) As Boolean
        ' objInfo must not be Nothing. Fields are checked in declaration order and the first
        ' mismatch returns False. String.Equals is ordinal and case-sensitive, so HostAddress
        ' "Printer1" against "printer1" is unequal.
        With objInfo
            If Me.ModelName.Equals(.ModelName) = False Then
                Return False
            End If
            If Me.HostAddress.Equals(.HostAddress) = False Then
                Return False
            End If
            If Me.MacAddress.Equals(.MacAddress) = False Then
                Return False
            End If
            If Me.SysObjectId.Equals(.SysObjectId) = False Then
                Return False
            End If
            If Me.SysName.Equals(.SysName) = False Then
                Return False
            End If
            If Me.FWVersion.Equals(.FWVersion) = False Then
                Return False
            End If
            ' CDeviceData.Equals compares only Authentication, so these three checks come down to
            ' the authentication data of each block.
            If Me.DeviceData.Equals(.DeviceData) = False Then
                Return False
            End If
            If Me.DeviceDataB01.Equals(.DeviceDataB01) = False Then
                Return False
            End If
            If Me.DeviceDataB02.Equals(.DeviceDataB02) = False Then
                Return False
            End If
            If Me.DevicePassword.Equals(.DevicePassword) = False Then
                Return False
            End If
            If Me.DevicePortNo.Equals(.DevicePortNo) = False Then
                Return False
            End If
            If Me.ProjectDeviceName.Equals(.ProjectDeviceName) = False Then
                Return False
            End If
            If Me.LoginResult.Equals(.LoginResult) = False Then
                Return False
            End If
            ' The shared Object.Equals is used because Certificate starts as Nothing. It returns
            ' True when both sides are Nothing and otherwise calls the certificate's own Equals,
            ' so this line cannot throw on a missing certificate.
            If Object.Equals(Me.Certificate, .Certificate) = False Then
                Return False
            End If
            If Me.Result.Equals(.Result) = False Then
                Return False
            End If
            If Me.ErrMesResourceNo.Equals(.ErrMesResourceNo) = False Then
                Return False
            End If
        End With
        Return True

    End Function
#End Region

#Region " Cloneメソッド実装 "
    ''' <summary>
    ''' Cloneメソッド実装
    ''' </summary>
    ''' <returns>Object</returns>
    ''' <remarks>ディープコピーしたオブジェクトを返します。</remarks>
    Public Function Clone() As Object Implements IDevice.Clone

        ' Returns the same result as Copy, with the Certificate still shared, typed as Object as
        ' IDevice requires.
        Return Me.Copy

    End Function
#End Region

#Region " キー作成 "
    ''' <summary>
    ''' キー作成
    ''' </summary>
    ''' <returns>String</returns>
    Public Function Key() As String Implements IDevice.Key

        ' Assigning to the function name sets the return value. Every CDevice returns this same
        ' text whatever its contents, and it matches CTrackInfoCollection.VersionKey.
        Key = "DataObjectEmPPh10"

    End Function
#End Region

#Region " 定型アドレス数を取得する "
    ''' <summary>
    ''' 定型アドレス数を取得する
    ''' </summary>
    ''' <returns>Integer</returns>
    Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount

        ' Assigning to the function name sets a constant 0 as the result. GetGroupAbbrCount and
        ' GetProgramKeyCount follow the same pattern.
        GetAbbrCount = 0

    End Function
#End Region

#Region " グループ数を取得する "
    ''' <summary>
    ''' グループ数を取得する
    ''' </summary>
    ''' <returns>Integer</returns>
    Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount

        GetGroupAbbrCount = 0

    End Function
#End Region

#Region " Program数を取得する "
    ''' <summary>
    ''' Program数を取得する
    ''' </summary>
    ''' <returns>Integer</returns>
    Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount

        GetProgramKeyCount = 0

    End Function
#End Region

End Class
End Namespace
