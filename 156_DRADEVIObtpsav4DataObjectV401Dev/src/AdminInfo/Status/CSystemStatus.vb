' Holds six independent string settings in one record that XmlSerializer writes under the
' DataObjectV401.Device.AdminInfo.Status namespace. The class does no parsing or validation:
' callers fill the properties, Copy duplicates them, and Equals compares them field by field.
' Every property starts as an empty string from its field initializer rather than from the
' constructor. Adding a property therefore needs a matching initializer and new lines in both Copy
' and Equals.
Option Strict On
Option Explicit On

Imports System.Xml

Namespace AdminInfo.Status
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Status")> _
    Public Class CSystemStatus
#Region "Enum"

#End Region

#Region "Const"

#End Region

#Region "Variable"

#End Region

#Region "Property"
        ''' <summary>
        ''' サービスモード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServiceMode() As String
            Get
                ' Like every property in this class, this is a plain pass-through to its backing
                ' field, so any string, including Nothing, is stored as given.
                Return myServiceMode
            End Get
            Set(ByVal Value As String)
                myServiceMode = Value
            End Set
        End Property
        ''' <summary>
        ''' The empty-string initializer keeps the value non-Nothing until a caller assigns one,
        ''' which Equals depends on.
        ''' </summary>
        Private myServiceMode As String = ""

        ''' <summary>
        ''' 管理者モード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AdminMode() As String
            Get
                Return myAdminMode
            End Get
            Set(ByVal Value As String)
                myAdminMode = Value
            End Set
        End Property
        Private myAdminMode As String = ""

        ''' <summary>
        ''' デバイスロック
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceLock() As String
            Get
                Return myDeviceLock
            End Get
            Set(ByVal Value As String)
                myDeviceLock = Value
            End Set
        End Property
        Private myDeviceLock As String = ""

        ''' <summary>
        ''' TWAINロック
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TwainLock() As String
            Get
                Return myTwainLock
            End Get
            Set(ByVal Value As String)
                myTwainLock = Value
            End Set
        End Property
        Private myTwainLock As String = ""

        ''' <summary>
        ''' プログラムアップデート
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProgramUpdate() As String
            Get
                Return myProgramUpdate
            End Get
            Set(ByVal Value As String)
                myProgramUpdate = Value
            End Set
        End Property
        Private myProgramUpdate As String = ""

        ''' <summary>
        ''' 割り込み
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Interrupt() As String
            Get
                Return myInterrupt
            End Get
            Set(ByVal Value As String)
                myInterrupt = Value
            End Set
        End Property
        Private myInterrupt As String = ""

#End Region

#Region "Generate Method"
        ''' <summary>
        ''' Has no body: the initializers on each backing field already set every property to an
        ''' empty string. The public parameterless constructor is also what XmlSerializer needs in
        ''' order to create instances.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "Public Method"

#End Region

#Region "Copy"
        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemStatus
            ' Strings are immutable, so assigning each property gives a copy that later changes to
            ' either side cannot affect.
            Dim objCopy As New CSystemStatus
            With objCopy
                .ServiceMode = Me.ServiceMode
                .AdminMode = Me.AdminMode
                .DeviceLock = Me.DeviceLock
                .TwainLock = Me.TwainLock
                .ProgramUpdate = Me.ProgramUpdate
                .Interrupt = Me.Interrupt
            End With
            Return objCopy
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 一致比較
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:一致 False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemStatus) As Boolean
            ' The argument must not be Nothing, and each property of Me must be non-Nothing,
            ' because members are called on both directly.
            Dim obj As CSystemStatus = objInfo

            ' Ordinal, case-sensitive comparison that returns at the first differing property. For
            ' example, AdminMode "On" against "on" returns False without checking the rest.
            If ServiceMode.Equals(obj.ServiceMode) = False Then Return False
            If AdminMode.Equals(obj.AdminMode) = False Then Return False
            If DeviceLock.Equals(obj.DeviceLock) = False Then Return False
            If TwainLock.Equals(obj.TwainLock) = False Then Return False
            If ProgramUpdate.Equals(obj.ProgramUpdate) = False Then Return False
            If Interrupt.Equals(obj.Interrupt) = False Then Return False

            Return True
        End Function

#End Region
    End Class
End Namespace
