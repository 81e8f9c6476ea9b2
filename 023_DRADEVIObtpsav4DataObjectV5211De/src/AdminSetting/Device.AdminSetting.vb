' Groups device setting data into two container classes whose members are objects of other
' classes. CDeviceDetailInfo holds seven members, and CDeviceFaxSetting holds a display setting
' and a Line1 line setting. Each container creates its members in the constructor, except the
' Sensor member of CDeviceDetailInfo, which starts as Nothing. Copy and Equals hand each member to
' that member's own Copy and Equals, which gives a deep copy and a content comparison. Only Sensor
' is treated as optional.
Option Strict On
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting


#Region " 公開クラス "

    ''' <summary>
    ''' ７機能詳細情報を管理する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceDetailInfo

#Region "Declaration"

        '***************************************************
        ' Property宣言
        '***************************************************

        Dim myDeviceGeneralInfo As DetailInfo.CDeviceGeneralInfo
        ''' <summary>
        ''' Sensor is the only field the constructor leaves as Nothing. Copy and Equals check it for
        ''' Nothing, while they use every other field without a check.
        ''' </summary>
        Dim myLoadingOption As DetailInfo.CLoadingOption
        Dim myControllerInfList As DetailInfo.CControllerInfList
        Dim mySupportFunction As DetailInfo.CSupportFunction
        Dim mySensor As DetailInfo.CSensor
        Dim myExtensionFunction As DetailInfo.CExtensionFunction
        Dim mySystemConnection As DetailInfo.CSystemConnection

#End Region

#Region "Property"

        '***************************************************
        ' Property実装
        '***************************************************

        Public Property DeviceGeneralInfo() As DetailInfo.CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal Value As DetailInfo.CDeviceGeneralInfo)
                myDeviceGeneralInfo = Value
            End Set
        End Property

        Public Property LoadingOption() As DetailInfo.CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal Value As DetailInfo.CLoadingOption)
                myLoadingOption = Value
            End Set
        End Property

        Public Property ControllerInfList() As DetailInfo.CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal Value As DetailInfo.CControllerInfList)
                myControllerInfList = Value
            End Set
        End Property

        Public Property SupportFunction() As DetailInfo.CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal Value As DetailInfo.CSupportFunction)
                mySupportFunction = Value
            End Set
        End Property


        Public Property Sensor() As DetailInfo.CSensor
            Get
                Return mySensor
            End Get
            Set(ByVal Value As DetailInfo.CSensor)
                mySensor = Value
            End Set
        End Property


        Public Property ExtensionFunction() As DetailInfo.CExtensionFunction
            Get
                Return myExtensionFunction
            End Get
            Set(ByVal Value As DetailInfo.CExtensionFunction)
                myExtensionFunction = Value
            End Set
        End Property

        Public Property SystemConnection() As DetailInfo.CSystemConnection
            Get
                Return mySystemConnection
            End Get
            Set(ByVal Value As DetailInfo.CSystemConnection)
                mySystemConnection = Value
            End Set
        End Property

#End Region

#Region "Constructor/Destructor"

        '***************************************************
        ' Subroutine/Function定義
        '***************************************************

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Sensor is left unset, so a new instance has Sensor = Nothing until a caller assigns
            ' one.
            myDeviceGeneralInfo = New DetailInfo.CDeviceGeneralInfo
            myLoadingOption = New DetailInfo.CLoadingOption
            myControllerInfList = New DetailInfo.CControllerInfList
            mySupportFunction = New DetailInfo.CSupportFunction
            myExtensionFunction = New DetailInfo.CExtensionFunction
            mySystemConnection = New DetailInfo.CSystemConnection
        End Sub

#End Region

#Region "Other functions"

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceDetailInfo
            ' インスタンスを生成
            Dim aCloneObject As New CDeviceDetailInfo

            ' このインスタンス値をコピー
            With aCloneObject
                ' The new clone's own constructor-built members are replaced by copies of this
                ' instance's members, so nothing is shared between the two.
                .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
                .LoadingOption = Me.LoadingOption.Copy()
                .ControllerInfList = Me.ControllerInfList.Copy()
                .SupportFunction = Me.SupportFunction.Copy()
                ' When Sensor is Nothing the clone keeps Nothing as well, because its constructor
                ' never creates one.
                If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy()
                .ExtensionFunction = Me.ExtensionFunction.Copy()
                .SystemConnection = Me.SystemConnection.Copy()
            End With
            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean

            ' objInfo must not be Nothing, and every member of this instance except Sensor must be
            ' set.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) Then
                    Return False
                End If
                If Not Me.LoadingOption.Equals(.LoadingOption) Then
                    Return False
                End If
                If Not Me.ControllerInfList.Equals(.ControllerInfList) Then
                    Return False
                End If
                If Not Me.SupportFunction.Equals(.SupportFunction) Then
                    Return False
                End If
                ' When either Sensor is Nothing, the two are equal only if both are Nothing, so
                ' Nothing versus an existing sensor gives False. When both exist, the Sensor
                ' Equals decides.
                If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
                    If Me.Sensor IsNot .Sensor Then Return False
                ElseIf Not Me.Sensor.Equals(.Sensor) Then
                    Return False
                End If
                If Not Me.ExtensionFunction.Equals(.ExtensionFunction) Then
                    Return False
                End If
                If Not Me.SystemConnection.Equals(.SystemConnection) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

#End Region

    ''' <summary>
    ''' Pairs a fax display setting with the Line1 line setting. Both are created in the
    ''' constructor, copied through their own Copy and compared through their own Equals.
    ''' </summary>
    Public Class CDeviceFaxSetting

#Region "Declaration"

        '***************************************************
        ' Property宣言
        '***************************************************

        '1)Declaration
        Dim myDisplaySetting As Permanent.CFaxDisplaySetting
        Dim myLine1 As Permanent.CFaxLineSetting

#End Region

#Region "Property"

        '***************************************************
        ' Property実装
        '***************************************************

        '1)DisplaySetting().
        Public Property DisplaySetting() As Permanent.CFaxDisplaySetting
            Get
                Return myDisplaySetting
            End Get
            Set(ByVal Value As Permanent.CFaxDisplaySetting)
                myDisplaySetting = Value
            End Set
        End Property
        '2)Line1.
        Public Property Line1() As Permanent.CFaxLineSetting
            Get
                Return myLine1
            End Get
            Set(ByVal Value As Permanent.CFaxLineSetting)
                myLine1 = Value
            End Set
        End Property

#End Region

#Region "Constructor/Destructor"

        '***************************************************
        ' Subroutine/Function定義
        '***************************************************

        ''' <summary>
        ''' デフォルトコンストラクタ(内部のオブジェクトは生成)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creating both members here lets Copy and Equals call into them without null checks.
            Me.myDisplaySetting = New Permanent.CFaxDisplaySetting
            Me.myLine1 = New Permanent.CFaxLineSetting
        End Sub

#End Region

#Region "Other functions"

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します(内部のオブジェクトはコピーを返す)。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceFaxSetting
            ' インスタンスを生成
            Dim aCloneObject As New CDeviceFaxSetting

            ' このインスタンス値をコピー
            With aCloneObject
                ' Each member is replaced by its own copy, so edits to the clone do not reach this
                ' instance.
                .DisplaySetting = Me.DisplaySetting.Copy()
                .Line1 = Me.Line1.Copy()
            End With
            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' (内部のオブジェクトの判定も行う)
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean

            ' objInfo must not be Nothing. DisplaySetting is compared first, and a difference
            ' there returns False before Line1 is checked.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.DisplaySetting.Equals(.DisplaySetting) Then
                    Return False
                End If
                If Not Me.Line1.Equals(.Line1) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
