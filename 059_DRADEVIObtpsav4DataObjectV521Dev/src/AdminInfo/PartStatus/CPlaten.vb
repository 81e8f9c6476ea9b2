' Holds three text values for the platen part: paper presence, open state and a temporary rescue
' flag. Each field starts as an empty string through its field initializer. Copy duplicates the
' values, and Equals compares them in order. The field set matches CAdfStatus without Type, but
' the two classes share no code.
Option Strict On
Option Explicit On
Option Compare Binary
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    <XmlType(Namespace:="DataObjectV521.Device.AdminInfo.PartStatus")> _
    Public Class CPlaten

#Region " フィールド "

        ''' <summary>原稿有無状態</summary>
        Private myPaperExist As String = ""

        ''' <summary> 状態</summary>
        Private myOpen As String = ""

        ''' <summary>搬送適性状態</summary>
        Private myTemporaryRescue As String = ""

#End Region

#Region " プロパティ "

        Public Property PaperExist() As String
            Get
                Return myPaperExist
            End Get
            Set(ByVal Value As String)
                myPaperExist = Value
            End Set
        End Property
        Public Property Open() As String
            Get
                Return myOpen
            End Get
            Set(ByVal Value As String)
                myOpen = Value
            End Set
        End Property
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Strings are immutable, so assigning them produces an independent copy.
        ''' </summary>
        Public Function Copy() As CPlaten

            Dim ret As New CPlaten
            With ret
                .PaperExist = Me.PaperExist
                .Open = Me.Open
                .TemporaryRescue = Me.TemporaryRescue
            End With
            Return ret

        End Function

        ''' <summary>
        ''' The first unequal field returns False, and the comparison is ordinal. The argument must
        ''' not be Nothing, and a field set to Nothing on this side throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPlaten) As Boolean

            With objInfo
                If Not Me.PaperExist.Equals(.PaperExist) Then Return False
                If Not Me.Open.Equals(.Open) Then Return False
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
