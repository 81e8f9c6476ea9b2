' Holds three text values for the platen, PaperExist, Open and TemporaryRescue, as an
' XML-serialized data object. Copy returns a new instance carrying the same three strings. The
' typed Equals reports whether two instances carry identical text in every field, so a change in
' any one field makes them unequal.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.PartStatus")> _
    Public Class CPlaten

        '----------------------------------------------------------------
        ' プロパティ
        '----------------------------------------------------------------
        Public Property PaperExist() As String
            Get
                Return mysPaperExist
            End Get
            Set(ByVal Value As String)
                mysPaperExist = Value
            End Set
        End Property
        Public Property Open() As String
            Get
                Return mysOpen
            End Get
            Set(ByVal Value As String)
                mysOpen = Value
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
        ''' Empty-string defaults keep Copy and Equals working on a freshly constructed or partly
        ''' filled instance. A field set to Nothing makes Equals throw.
        ''' </summary>
        Private mysPaperExist As String = ""
        Private mysOpen As String = ""
        Private mysTemporaryRescue As String = ""

        '----------------------------------------------------------------
        ' コンストラクタ
        '----------------------------------------------------------------
        Public Sub New()
        End Sub
        '----------------------------------------------------------------
        ' 複製メソッド	：自身の複製を作成し返す
        '----------------------------------------------------------------
        Public Function Copy() As CPlaten
            ' Strings are immutable, so copying their references already gives an independent
            ' snapshot.
            Dim objInfo As New CPlaten
            With objInfo
                .PaperExist = Me.PaperExist
                .Open = Me.Open
                .TemporaryRescue = Me.TemporaryRescue
            End With
            Return objInfo
        End Function
        '----------------------------------------------------------------
        ' 同一性エバリュエータ	：受信した情報が同じかどうかを返す
        '----------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CPlaten) As Boolean
            ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, so "On"
            ' and "on", or "1" and " 1", count as different.
            With objInfo
                ' Valueを比較する()
                If Not (Me.PaperExist.Equals(.PaperExist)) Then Return False
                If Not (Me.Open.Equals(.Open)) Then Return False
                If Not (Me.TemporaryRescue.Equals(.TemporaryRescue)) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
