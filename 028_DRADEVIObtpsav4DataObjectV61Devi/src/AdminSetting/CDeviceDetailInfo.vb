' Groups a device's detail parts (general info, option loading, controller list, function support,
' sensor, extension functions, system connection) into one object that is copied part by part
' through each part's Copy and compared part by part through each part's Equals. The constructor
' fills every part except Sensor, which stays Nothing until set. Copy and Equals treat Sensor as
' optional. Every other part is used without a null check, so replacing one with Nothing through
' its setter makes Copy or Equals fail on it.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting
	''' <summary>
	''' 機器詳細情報
	''' </summary>
	''' <remarks></remarks>
    Public Class CDeviceDetailInfo

		''' <summary>
		''' 機器一般情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private myDeviceGeneralInfo As DetailInfo.CDeviceGeneralInfo
		''' <summary>
		''' 機器一般情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property DeviceGeneralInfo() As DetailInfo.CDeviceGeneralInfo
			Set(ByVal Value As DetailInfo.CDeviceGeneralInfo)
				myDeviceGeneralInfo = Value
			End Set
            Get
                Return myDeviceGeneralInfo
            End Get
        End Property

		''' <summary>
		''' オプション装着情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private myLoadingOption As DetailInfo.CLoadingOption
		''' <summary>
		''' オプション装着情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property LoadingOption() As DetailInfo.CLoadingOption
			Set(ByVal Value As DetailInfo.CLoadingOption)
				myLoadingOption = Value
			End Set
            Get
                Return myLoadingOption
            End Get
        End Property

		''' <summary>
		''' CPU、プロセッサ情報群
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private myControllerInfList As DetailInfo.CControllerInfList
		''' <summary>
		''' CPU、プロセッサ情報群
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property ControllerInfList() As DetailInfo.CControllerInfList
			Set(ByVal Value As DetailInfo.CControllerInfList)
				myControllerInfList = Value
			End Set
            Get
                Return myControllerInfList
            End Get
        End Property

		''' <summary>
		''' 機能サポート情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private mySupportFunction As DetailInfo.CSupportFunction
		''' <summary>
		''' 機能サポート情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property SupportFunction() As DetailInfo.CSupportFunction
			Set(ByVal Value As DetailInfo.CSupportFunction)
				mySupportFunction = Value
			End Set
            Get
                Return mySupportFunction
            End Get
        End Property

		''' <summary>
		''' センサー情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private mySensor As DetailInfo.CSensor
		''' <summary>
		''' センサー情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property Sensor() As DetailInfo.CSensor
			Set(ByVal Value As DetailInfo.CSensor)
				' Nothing is accepted here and is also the state right after construction; Copy
				' and Equals both allow it.
				mySensor = Value
			End Set
            Get
                Return mySensor
            End Get
        End Property

		''' <summary>
		''' 外部機能情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private myExtensionFunction As DetailInfo.CExtensionFunction
		''' <summary>
		''' 外部機能情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property ExtensionFunction() As DetailInfo.CExtensionFunction
			Set(ByVal Value As DetailInfo.CExtensionFunction)
				myExtensionFunction = Value
			End Set
            Get
                Return myExtensionFunction
            End Get
        End Property

		''' <summary>
		''' 外部機器接続情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private mySystemConnection As DetailInfo.CSystemConnection
		''' <summary>
		''' 外部機器接続
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property SystemConnection() As DetailInfo.CSystemConnection
			Set(ByVal Value As DetailInfo.CSystemConnection)
				mySystemConnection = Value
			End Set
            Get
                Return mySystemConnection
            End Get
        End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
            ' Every part but Sensor is created here, so a new instance has Sensor Nothing and the
            ' other six parts non-Nothing.
            myDeviceGeneralInfo = New DetailInfo.CDeviceGeneralInfo
            myLoadingOption = New DetailInfo.CLoadingOption
            myControllerInfList = New DetailInfo.CControllerInfList
            mySupportFunction = New DetailInfo.CSupportFunction
            myExtensionFunction = New DetailInfo.CExtensionFunction
            mySystemConnection = New DetailInfo.CSystemConnection
        End Sub

		''' <summary>
		''' データコピーを行う
		''' </summary>
		''' <returns></returns>
		''' <remarks>ディープコピーを行う</remarks>
        Public Function Copy() As CDeviceDetailInfo
            ' The target's constructor already creates fresh parts, which the assignments below
            ' then overwrite with copies of this instance's parts.
            Dim objTargetDeviceDetailInfo As CDeviceDetailInfo = New CDeviceDetailInfo
            With objTargetDeviceDetailInfo

                .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy
                .LoadingOption = Me.LoadingOption.Copy
                .ControllerInfList = Me.ControllerInfList.Copy
                .SupportFunction = Me.SupportFunction.Copy
                ' When this Sensor is Nothing the assignment is skipped and the target keeps the
                ' Nothing its constructor left, so a missing sensor stays missing in the copy.
                If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy
                .ExtensionFunction = Me.ExtensionFunction.Copy
                .SystemConnection = Me.SystemConnection.Copy

            End With

            Copy = objTargetDeviceDetailInfo
        End Function

		''' <summary>
		''' データが全てcompareDataと同じか比べる
		''' </summary>
		''' <param name="objInfo">比べる相手</param>
		''' <returns>true: 同じ false: 異なる</returns>
		''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean

            ' objInfo must not be Nothing, since its members are read without a check; parts are
            ' compared in declaration order and the first mismatch returns False without checking
            ' the rest.
            With objInfo
                If Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) = False Then Return False
                If Me.LoadingOption.Equals(.LoadingOption) = False Then Return False
                If Me.ControllerInfList.Equals(.ControllerInfList) = False Then Return False
                If Me.SupportFunction.Equals(.SupportFunction) = False Then Return False
                ' If either Sensor is Nothing, the two are equal only when both are Nothing,
                ' checked by reference: this Nothing against another's set sensor gives False, and
                ' both Nothing moves on to ExtensionFunction.
                If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
                    If Me.Sensor IsNot .Sensor Then Return False
                ElseIf Me.Sensor.Equals(.Sensor) = False Then
                    Return False
                End If
                If Me.ExtensionFunction.Equals(.ExtensionFunction) = False Then Return False
                If Me.SystemConnection.Equals(.SystemConnection) = False Then Return False

            End With

            ' Reached only when all seven parts matched.
            Return True

        End Function

    End Class
End Namespace
