' Holds two text values, Modem and Controller, as an XML-serialized data object. Copy makes a new
' instance with both strings. The typed Equals returns True only when both match exactly, and it
' checks Modem first.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.PartStatus")> _
    Public Class CRds

        '----------------------------------------------------------------
        ' プロパティ
        '----------------------------------------------------------------
        Public Property Modem() As String
            Get
                Return mysModem
            End Get
            Set(ByVal Value As String)
                mysModem = Value
            End Set
        End Property
        Public Property Controller() As String
            Get
                Return mysController
            End Get
            Set(ByVal Value As String)
                mysController = Value
            End Set
        End Property

        ''' <summary>
        ''' Both fields start as empty string so a new instance can be copied and compared. Equals
        ''' throws if either side holds Nothing in a field.
        ''' </summary>
        Private mysModem As String = ""
        Private mysController As String = ""

        '----------------------------------------------------------------
        ' コンストラクタ
        '----------------------------------------------------------------
        Public Sub New()
        End Sub
        '----------------------------------------------------------------
        ' 複製メソッド	：自身の複製を作成し返す
        '----------------------------------------------------------------
        Public Function Copy() As CRds
            Dim objInfo As New CRds
            With objInfo
                .Modem = Me.Modem
                .Controller = Me.Controller
            End With
            Return objInfo
        End Function
        '----------------------------------------------------------------
        ' 同一性エバリュエータ	：受信した情報が同じかどうかを返す
        '----------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CRds) As Boolean
            ' objInfo must be non-null. Because this is an overload, Object.Equals,
            ' ArrayList.Contains and hashing do not use it; they still compare references.
            With objInfo
                ' Valueを比較する()
                If Not (Me.Modem.Equals(.Modem)) Then Return False
                If Not (Me.Controller.Equals(.Controller)) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
