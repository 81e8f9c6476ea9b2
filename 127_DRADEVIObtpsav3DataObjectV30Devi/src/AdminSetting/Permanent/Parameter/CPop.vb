' Holds eight connection settings as strings: address, server type, port, name, password, an auto
' flag, interval and timeout. All of them default to empty. Copy reproduces every property through
' its public setter. Equals compares the same eight in declaration order, ordinally and
' case-sensitively. No value is parsed, range-checked or converted here, so numeric-looking
' settings remain text throughout.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPop
        ''' <summary>
        ''' Every field is stored as text with no format or range check, including port, interval
        ''' and timeout. Equals treats "110" and " 110" as different values.
        ''' </summary>
        Private myAddress As String = ""
        Private myServerType As String = ""
        Private myPort As String = ""
        Private myName As String = ""
        ''' <summary>
        ''' Password is held, copied and compared like any other string. It carries no XmlIgnore, so
        ''' XmlSerializer writes it along with the other properties.
        ''' </summary>
        Private myPassword As String = ""
        Private myAuto As String = ""
        Private myInterval As String = ""
        Private myTimeout As String = ""

        ''' <summary>
        ''' Address
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Address() As String
            Get
                Return Me.myAddress
            End Get
            Set(ByVal Value As String)
                Me.myAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' ServerType
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerType() As String
            Get
                Return Me.myServerType
            End Get
            Set(ByVal Value As String)
                Me.myServerType = Value
            End Set
        End Property

        ''' <summary>
        ''' Port
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Port() As String
            Get
                Return Me.myPort
            End Get
            Set(ByVal Value As String)
                Me.myPort = Value
            End Set
        End Property

        ''' <summary>
        ''' Name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Password
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' Auto
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoInfo() As String
            Get
                ' The public property is AutoInfo, while the field and summary use Auto.
                ' XmlSerializer names the element after the property, so the element is AutoInfo.
                Return Me.myAuto
            End Get
            Set(ByVal Value As String)
                Me.myAuto = Value
            End Set
        End Property

        ''' <summary>
        ''' Interval
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Interval() As String
            Get
                Return Me.myInterval
            End Get
            Set(ByVal Value As String)
                Me.myInterval = Value
            End Set
        End Property

        ''' <summary>
        ''' Timeout
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Timeout() As String
            Get
                Return Me.myTimeout
            End Get
            Set(ByVal Value As String)
                Me.myTimeout = Value
            End Set
        End Property

        ''' <summary>Copy用コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPop
            ' Strings are immutable, so assigning each property gives a copy that shares nothing
            ' mutable with the original.
            Dim tmpInfo As New CPop
            With tmpInfo
                .Address = Me.Address
                .ServerType = Me.ServerType
                .Port = Me.Port
                .Name = Me.Name
                .Password = Me.Password
                .AutoInfo = Me.AutoInfo
                .Interval = Me.Interval
                .Timeout = Me.Timeout
            End With
            Return tmpInfo
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPop) As Boolean
            With objInfo
                ' The eight checks run in declaration order and stop at the first difference. For
                ' example, a change only in Timeout is found on the last comparison.
                If Me.Address.Equals(.Address) = False Then Return False
                If Me.ServerType.Equals(.ServerType) = False Then Return False
                If Me.Port.Equals(.Port) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
                If Me.AutoInfo.Equals(.AutoInfo) = False Then Return False
                If Me.Interval.Equals(.Interval) = False Then Return False
                If Me.Timeout.Equals(.Timeout) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
