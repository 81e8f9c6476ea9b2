' Holds a parallel interface's settings (enable flag, protocol mode, product ID notification and
' timeout) as strings for XML serialization. The constructor empties all four fields. Copy
' duplicates them, and Equals compares them in declaration order and stops at the first mismatch.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
<XmlType(Namespace:="DataObjectV61.Device.AdminSetting.InterfaceSetting")> Public Class CParallel
    Private myEnable As String

    ''' <summary>
    ''' 有効/無効
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Private myMode As String

    ''' <summary>
    ''' プロトコル設定
    ''' </summary>
    Public Property Mode() As String
        Get
            Return myMode
        End Get
        Set(ByVal Value As String)
            myMode = Value
        End Set
    End Property

    Private myProductID As String

    ''' <summary>
    ''' 製品ID通知設定 プロトコル設定が「半二重」の場合
    ''' </summary>
    Public Property ProductID() As String
        Get
            Return myProductID
        End Get
        Set(ByVal Value As String)
            myProductID = Value
        End Set
    End Property

    Private myTimeOut As String

    ''' <summary>
    ''' 無通信お知らせまで
    ''' </summary>
    Public Property TimeOut() As String
        Get
            Return myTimeOut
        End Get
        Set(ByVal Value As String)
            myTimeOut = Value
        End Set
    End Property

    ''' <summary>
    ''' Empty strings rather than Nothing let Equals call String.Equals on this instance's
    ''' properties without a null check.
    ''' </summary>
    Public Sub New()
        myEnable = ""
        myMode = ""
        myProductID = ""
        myTimeOut = ""
    End Sub

    ''' <summary>
    ''' Strings are immutable, so the four assignments give an independent copy.
    ''' </summary>
    Public Function Copy() As CParallel
        Dim tmp As New CParallel
        With tmp
            .Enable = Me.Enable
            .Mode = Me.Mode
            .ProductID = Me.ProductID
            .TimeOut = Me.TimeOut
        End With
        Return tmp
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing. The comparison is ordinal, so a Mode of "" here against any
    ''' non-empty Mode in objInfo returns False after Enable has matched.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CParallel) As Boolean
        With objInfo
            If Me.Enable.Equals(.Enable) = False Then
                Return False
            End If
            If Me.Mode.Equals(.Mode) = False Then
                Return False
            End If
            If Me.ProductID.Equals(.ProductID) = False Then
                Return False
            End If
            If Me.TimeOut.Equals(.TimeOut) = False Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
End Namespace
