' Stores three status strings for a CHdd part in an XML-serializable shape. Copy returns a new
' instance carrying the same three values, and Equals compares them one by one, stopping at the
' first that differs. All three start as "", so both methods work on an untouched instance.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    ''' <summary>
    ''' XmlSerializer writes this type under the namespace set here, and it needs the public
    ''' parameterless constructor to recreate one.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminInfo.PartStatus")> _
    Public Class CHdd

        '----------------------------------------------------------------
        ' プロパティ
        '----------------------------------------------------------------
        Public Property Exist() As String
            Get
                Return mysExist
            End Get
            Set(ByVal Value As String)
                mysExist = Value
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
        Public Property TemporaryRescue() As String
            Get
                Return mysTemporaryRescue
            End Get
            Set(ByVal Value As String)
                mysTemporaryRescue = Value
            End Set
        End Property

        Private mysExist As String = ""
        Private mysStatus As String = ""
        Private mysTemporaryRescue As String = ""

        '----------------------------------------------------------------
        ' コンストラクタ
        '----------------------------------------------------------------
        Public Sub New()
        End Sub
        '----------------------------------------------------------------
        ' 複製メソッド	：自身の複製を作成し返す
        '----------------------------------------------------------------
        Public Function Copy() As CHdd
            ' Strings are immutable, so copying the references already gives an independent
            ' duplicate.
            Dim objInfo As New CHdd
            With objInfo
                .Exist = Me.Exist
                .Status = Me.Status
                .TemporaryRescue = Me.TemporaryRescue
            End With
            Return objInfo
        End Function
        '----------------------------------------------------------------
        ' 同一性エバリュエータ	：受信した情報が同じかどうかを返す
        '----------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CHdd) As Boolean
            ' objInfo must not be Nothing, and none of this instance's strings may be Nothing,
            ' because each member is dereferenced directly.
            With objInfo
                ' Valueを比較する()
                If Not (Me.Exist.Equals(.Exist)) Then Return False
                If Not (Me.Status.Equals(.Status)) Then Return False
                If Not (Me.TemporaryRescue.Equals(.TemporaryRescue)) Then Return False
            End With
            ' All three strings matched exactly, compared ordinally and case-sensitively.
            Return True
        End Function
    End Class
End Namespace
