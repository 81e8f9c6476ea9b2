' Holds one Ethernet interface's settings as six string properties for XML serialization, with
' Copy building a new instance field by field and a typed Equals comparing the same six fields in
' declaration order.
Option Strict On
Option Explicit On 

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' 僀乕僄儔僱僢僩嶌惉乮埻偑僩儗僀鎯曬レ捠佽儗僗億儞僗銇偺偲偒偺傒乯
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.InterfaceSetting")> _
    Public Class CEthernet
        ''' <summary>
        ''' All six fields start as empty strings rather than Nothing, so Equals can call
        ''' String.Equals on them for a new object; setting any of them to Nothing makes a later
        ''' Equals throw NullReferenceException.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private myMacAddress As String = ""
        Private mySpeedConfig As String = ""
        Private myCurrentSpeed As String = ""
        Private myTimeOut As String = ""


        ''' <summary>
        ''' 桳柍
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 庬暿
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' MAC傾僪儗僗
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property


        ''' <summary>
        ''' 愝掕懍搙
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SpeedConfig() As String
            Get
                Return mySpeedConfig
            End Get
            Set(ByVal Value As String)
                mySpeedConfig = Value
            End Set
        End Property

        ''' <summary>
        ''' 尰嵼懍搙
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CurrentSpeed() As String
            Get
                Return myCurrentSpeed
            End Get
            Set(ByVal Value As String)
                myCurrentSpeed = Value
            End Set
        End Property

        ''' <summary>
        ''' 僞僀儉傾僂僩
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' 儐僯僢僩僩儗僀僴乕僪僂僃傾僠儍乕偺僐僺乕
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEthernet
            ' Every field is an immutable string, so assigning the six properties gives a copy
            ' that no later change to this object can affect.
            Dim tmpObj As New CEthernet
            With tmpObj
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With
            Return tmpObj
        End Function

        ''' <summary>
        ''' 摨偠偐
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CEthernet) As Boolean
            ' objInfo must not be Nothing, since its properties are read with no check; the first
            ' field that differs returns False, and the fields after it are not examined.
            With objInfo
                ' The comparison is ordinal and case-sensitive, so speed or address text that
                ' differs only in letter case makes the two objects unequal.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.MacAddress.Equals(.MacAddress) = False Then Return False
                If Me.SpeedConfig.Equals(.SpeedConfig) = False Then Return False
                If Me.CurrentSpeed.Equals(.CurrentSpeed) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
            End With
            Return True

        End Function

    End Class

End Namespace
