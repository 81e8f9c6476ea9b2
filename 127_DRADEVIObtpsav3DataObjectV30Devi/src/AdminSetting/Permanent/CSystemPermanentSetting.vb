' Holds the device-name address setting object and a key-mode string. The constructor creates the
' object and sets the key mode to "". That lets Copy and Equals work on a new instance with no
' Nothing check. Copy clones the object through its own Copy and assigns the string; Equals
' compares the object first, then the string.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent


    ''' <summary>
    '''  Administrator Mode>Copy+Scan+Fax>System Setting用 Network Setting用データクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
    Public Class CSystemPermanentSetting

#Region "Declarations"

        Private myDeviceNameAddrSetting As Parameter.CDeviceNameAddrSetting
        Private myKeyMode As String

#End Region

#Region "公開プロパティ"
        ''' <summary>
        ''' Device Address Setting>Device Name設定に関する情報
        ''' </summary>
        Public Property DeviceNameAddrSetting() As Parameter.CDeviceNameAddrSetting
            Get
                Return myDeviceNameAddrSetting
            End Get
            Set(ByVal value As Parameter.CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = value
            End Set
        End Property

        Public Property KeyMode() As String
            Get
                Return myKeyMode
            End Get
            Set(ByVal value As String)
                myKeyMode = value
            End Set
        End Property

#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

            ' Both members get values here because Copy and Equals call into them without a guard.
            myDeviceNameAddrSetting = New CDeviceNameAddrSetting
            myKeyMode = ""
        End Sub

        ''' <summary>
        ''' インスタンスの複製を生成する
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CSystemPermanentSetting
            ' 戻り値を宣言 
            Dim objCopy As New CSystemPermanentSetting

            With objCopy
                ' The setting is cloned, not shared, so changes to the copy's device-name setting
                ' stay on the copy.
                .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy
                .KeyMode = Me.KeyMode
            End With

            '複製されたインスタンスを返す 
            Return objCopy
        End Function

        ''' <summary>
        ''' 指定された CSystemPermanentSetting が、現在の CSystemPermanentSetting と等しいかどうかを判断する 
        ''' </summary>
        ''' <param name="objInfo">現在インスタンスと比較するオブジェクト (CSystemPermanentSetting)</param>
        ''' <returns>Compareするメンバがすべて等しければ、true が返される</returns>
        Public Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            ' objInfo must not be Nothing. The first mismatch returns False, and KeyMode is
            ' compared ordinally, so "abc" and "ABC" differ.
            With objInfo

                If Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) = False Then Return False

                If Me.KeyMode.Equals(.KeyMode) = False Then Return False

            End With

            Return True

        End Function

#End Region


    End Class


End Namespace
