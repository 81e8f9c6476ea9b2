' Holds a Type and a Status string for one output tray entry, serialized to XML and stored as the
' items of COutputTrayStatusList. Copy builds a new instance with the same two strings. The typed
' Equals compares them in order and stops at the first difference.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.PartStatus")> _
    Public Class COutputTray

        '----------------------------------------------------------------
        ' プロパティ
        '----------------------------------------------------------------
        Public Property Type() As String
            Get
                Return mysType
            End Get
            Set(ByVal Value As String)
                mysType = Value
            End Set
        End Property
        Public Property Status() As String
            Get
                Return mysStatus
            End Get
            Set(ByVal Value As String)
                mysStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' Both fields default to empty string so that Copy and Equals work on a new instance. A
        ''' setter given Nothing makes Equals throw on that side.
        ''' </summary>
        Private mysType As String = ""
        Private mysStatus As String = ""

        '----------------------------------------------------------------
        ' コンストラクタ
        '----------------------------------------------------------------
        Public Sub New()
        End Sub
        '----------------------------------------------------------------
        ' 複製メソッド	：自身の複製を作成し返す
        '----------------------------------------------------------------
        Public Function Copy() As COutputTray
            Dim objInfo As New COutputTray
            With objInfo
                .Type = Me.Type
                .Status = Me.Status
            End With
            Return objInfo
        End Function
        '----------------------------------------------------------------
        ' 同一性エバリュエータ	：受信した情報が同じかどうかを返す
        '----------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As COutputTray) As Boolean
            ' objInfo must be non-null. This is an Overloads, not an override of Object.Equals, so
            ' ArrayList-based lookups such as Contains still compare by reference.
            With objInfo
                ' Valueを比較する()
                If Not (Me.Type.Equals(.Type)) Then Return False
                If Not (Me.Status.Equals(.Status)) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
