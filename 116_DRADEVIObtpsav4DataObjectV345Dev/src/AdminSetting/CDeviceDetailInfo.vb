' Groups six parts of a device's detailed information (DeviceGeneralInfo, LoadingOption,
' ControllerInfList, SupportFunction, Sensor and ExtensionFunction) and copies and compares them
' as a unit. Five parts start as new objects, while Sensor starts as Nothing. Copy and Equals
' therefore treat Sensor as optional, but call Copy and Equals on the other five directly.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.DetailInfo

Namespace AdminSetting
    ''' <summary>
    ''' 機器詳細情報を格納するクラスです。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CDeviceDetailInfo

#Region " 内部変数定義 "
        ''' <summary>
        ''' Every field except mySensor is created with New, so those five are never Nothing on a
        ''' fresh instance.
        ''' </summary>
        Private myDeviceGeneralInfo As New CDeviceGeneralInfo
        Private myLoadingOption As New CLoadingOption
        Private myControllerInfList As New CControllerInfList
        Private mySupportFunction As New CSupportFunction
        ''' <summary>
        ''' Left without New, so Sensor is Nothing until a caller assigns one; Copy and Equals both
        ''' test for that.
        ''' </summary>
        Private mySensor As CSensor
        Private myExtensionFunction As New CExtensionFunction
#End Region

#Region " プロパティ定義 "
        ''' <summary>
        ''' 機器一般情報を取得するか、設定します。
        ''' </summary>
        ''' <value>機器一般情報。</value>
        ''' <returns>機器一般情報を返します。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal Value As CDeviceGeneralInfo)
                myDeviceGeneralInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' ローディングオプション構成を取得するか、設定します。
        ''' </summary>
        ''' <value>ローディングオプション構成。</value>
        ''' <returns>ローディングオプション構成を返します。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Property LoadingOption() As CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal Value As CLoadingOption)
                myLoadingOption = Value
            End Set
        End Property
        ''' <summary>
        ''' Plain get/set with no check on the value; unlike Sensor, Copy and Equals call this
        ''' member's own Copy and Equals without a Nothing test.
        ''' </summary>
        Public Property ControllerInfList() As CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal Value As CControllerInfList)
                myControllerInfList = Value
            End Set
        End Property
        ''' <summary>
        ''' サポート機能設定を取得するか、設定します。
        ''' </summary>
        ''' <value>サポート機能。</value>
        ''' <returns>サポート機能を返します。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Property SupportFunction() As CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal Value As CSupportFunction)
                mySupportFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' 自動センサー構成を取得するか、設定します。
        ''' </summary>
        ''' <value>自動センサー構成。</value>
        ''' <returns>自動センサー構成を返します。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Property Sensor() As CSensor
            Get
                Return mySensor
            End Get
            Set(ByVal Value As CSensor)
                ' Assigning Nothing is allowed here, and Copy and Equals both handle it.
                mySensor = Value
            End Set
        End Property

        ''' <summary>
        ''' 拡張機能を取得するか、設定します。
        ''' </summary>
        ''' <value>拡張機能。</value>
        ''' <returns>拡張機能を返します。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Property ExtensionFunction() As CExtensionFunction
            Get
                Return myExtensionFunction
            End Get
            Set(ByVal Value As CExtensionFunction)
                myExtensionFunction = Value
            End Set
        End Property
#End Region

#Region " コンストラクタ/デストラクタ "

        ''' <summary>コンストラクタです。</summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()
        End Sub

#End Region

#Region " パブリックメソッド "
        ''' <summary>
        ''' インスタンスの内容をコピーした新しいインスタンスを作成します。
        ''' </summary>
        ''' <returns>新しく作成されたインスタンス。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CDeviceDetailInfo
            ' DeviceGeneralInfo, LoadingOption, ControllerInfList, SupportFunction and
            ' ExtensionFunction must not be Nothing, or their Copy call throws.
            Dim objInfo As New CDeviceDetailInfo
            With objInfo
                .DeviceGeneralInfo = DeviceGeneralInfo.Copy
                .LoadingOption = LoadingOption.Copy
                .ControllerInfList = ControllerInfList.Copy
                .SupportFunction = SupportFunction.Copy
                ' A missing Sensor stays Nothing in the copy, because the new instance's mySensor
                ' also starts as Nothing.
                If Sensor IsNot Nothing Then .Sensor = Sensor.Copy
                .ExtensionFunction = ExtensionFunction.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 引数と現在のインスタンスが等しいかを表す値を返します。
        ''' </summary>
        ''' <param name="objInfo">比較する対象のインスタンス。</param>
        ''' <returns>同値の場合 True、等しくない場合 False。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shadows Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            ' objInfo must not be Nothing, since every check reads its members. Checks return
            ' False at the first differing part, in the same order as Copy.
            With objInfo
                If Not DeviceGeneralInfo.Equals(.DeviceGeneralInfo) Then
                    Return False
                End If
                If Not LoadingOption.Equals(.LoadingOption) Then
                    Return False
                End If
                If Not ControllerInfList.Equals(.ControllerInfList) Then
                    Return False
                End If
                If Not SupportFunction.Equals(.SupportFunction) Then
                    Return False
                End If
                ' When either side's Sensor is Nothing, the two count as equal only if both are:
                ' IsNot compares references, so Nothing against Nothing passes and Nothing against
                ' a set Sensor returns False. Sensor.Equals runs only when both are set.
                If Sensor Is Nothing OrElse .Sensor Is Nothing Then
                    If Sensor IsNot .Sensor Then Return False
                ElseIf Not Sensor.Equals(.Sensor) Then
                    Return False
                End If
                If Not ExtensionFunction.Equals(.ExtensionFunction) Then
                    Return False
                End If
            End With
            ' Reached only when all six parts matched, with Sensor counting as matched when both
            ' sides are Nothing.
            Return True
        End Function

#End Region

    End Class

End Namespace
