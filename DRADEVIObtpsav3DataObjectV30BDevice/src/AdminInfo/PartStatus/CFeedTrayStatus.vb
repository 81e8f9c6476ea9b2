' Describes one tray status as six string fields and a nested CTrayStatusPaperSize object,
' serialized by XmlSerializer under the PartStatus namespace. Copy builds a new status, assigning
' the strings directly and passing the paper size through its own Copy. Equals walks the same
' fields in the same order and hands the paper-size check to that object's Equals.
' CFeedTrayStatusList builds its own Copy and Equals on these two methods.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatus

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
        Public Property Name() As String
            Get
                Return mysName
            End Get
            Set(ByVal Value As String)
                mysName = Value
            End Set
        End Property
        Public Property PaperStatus() As String
            Get
                Return mysPaperStatus
            End Get
            Set(ByVal Value As String)
                mysPaperStatus = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy and Equals both call members on PaperSize, so it must not be set to Nothing.
        ''' </summary>
        Public Property PaperSize() As CTrayStatusPaperSize
            Get
                Return myPaperSize
            End Get
            Set(ByVal Value As CTrayStatusPaperSize)
                myPaperSize = Value
            End Set
        End Property
        Public Property PaperType() As String
            Get
                Return mysPaperType
            End Get
            Set(ByVal Value As String)
                mysPaperType = Value
            End Set
        End Property
        Public Property Remain() As String
            Get
                Return mysRemain
            End Get
            Set(ByVal Value As String)
                mysRemain = Value
            End Set
        End Property
        Public Property TemporaryRescue() As String
            Get
                Return mysTemporaryRescue
            End Get
            Set(ByVal Value As String)
                mysTemporaryRescue = Value
            End Set
        End Property

        ''' <summary>
        ''' The backing fields are declared after the properties. The strings start empty and
        ''' PaperSize starts as a new instance, so a default-constructed object can be copied and
        ''' compared at once.
        ''' </summary>
        Private mysType As String = ""
        Private mysName As String = ""
        Private mysPaperStatus As String = ""
        Private myPaperSize As CTrayStatusPaperSize = New CTrayStatusPaperSize
        Private mysPaperType As String = ""
        Private mysRemain As String = ""
        Private mysTemporaryRescue As String = ""

        '----------------------------------------------------------------
        ' コンストラクタ
        '----------------------------------------------------------------
        Public Sub New()
        End Sub

        '----------------------------------------------------------------
        ' 複製メソッド	：自身の複製を作成し返す
        '----------------------------------------------------------------
        Public Function Copy() As CFeedTrayStatus
            Dim objInfo As New CFeedTrayStatus
            With objInfo
                .Type = Me.Type
                .Name = Me.Name
                .PaperStatus = Me.PaperStatus
                ' PaperSize is passed through CTrayStatusPaperSize.Copy rather than assigned
                ' directly; it is the only field not copied by plain assignment.
                .PaperSize = Me.PaperSize.Copy
                .PaperType = Me.PaperType
                .Remain = Me.Remain
                .TemporaryRescue = Me.TemporaryRescue
            End With
            Return objInfo
        End Function

        '----------------------------------------------------------------
        ' 同一性エバリュエータ	：受信した情報が同じかどうかを返す
        '----------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CFeedTrayStatus) As Boolean
            ' Overloads keeps Object.Equals(Object) available beside this typed version. Fields
            ' are checked in declaration order with ordinal string comparison, and the first
            ' difference returns False. objInfo must not be Nothing.
            With objInfo
                ' Valueを比較する()
                If Not (Me.Type.Equals(.Type)) Then Return False
                If Not (Me.Name.Equals(.Name)) Then Return False
                If Not (Me.PaperStatus.Equals(.PaperStatus)) Then Return False
                ' The paper-size test uses whatever Equals CTrayStatusPaperSize exposes for a
                ' CTrayStatusPaperSize argument.
                If Not (Me.PaperSize.Equals(.PaperSize)) Then Return False
                If Not (Me.PaperType.Equals(.PaperType)) Then Return False
                ' Remain is compared as text, so "10" and "010" differ.
                If Not (Me.Remain.Equals(.Remain)) Then Return False
                If Not (Me.TemporaryRescue.Equals(.TemporaryRescue)) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
