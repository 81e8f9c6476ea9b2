' Holds three text values, Type, Status and Installed, as a plain data object for XML
' serialization under the PartStatus namespace. Callers fill it through the properties, take an
' independent snapshot with Copy, and compare two snapshots field by field with the typed Equals.
' Every field starts as an empty string, so two freshly constructed instances compare equal.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' XmlType sets the XML namespace this type is written under. The parameterless constructor
    ''' below is what XmlSerializer needs in order to create the object when reading.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.PartStatus")> _
    Public Class CKeyDevice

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
        Public Property Installed() As String
            Get
                Return mysInstalled
            End Get
            Set(ByVal Value As String)
                mysInstalled = Value
            End Set
        End Property

        ''' <summary>
        ''' Starting at empty string rather than Nothing lets Equals call .Equals on each field
        ''' without a null check. Assigning Nothing through a setter removes that guarantee.
        ''' </summary>
        Private mysType As String = ""
        Private mysStatus As String = ""
        Private mysInstalled As String = ""

        '----------------------------------------------------------------
        ' コンストラクタ
        '----------------------------------------------------------------
        Public Sub New()

        End Sub

        '----------------------------------------------------------------
        ' 複製メソッド	：自身の複製を作成し返す
        '----------------------------------------------------------------
        Public Function Copy() As CKeyDevice
            Dim objInfo As New CKeyDevice
            With objInfo
                .Type = Me.Type
                .Status = Me.Status
                .Installed = Me.Installed
            End With
            Return objInfo
        End Function

        '----------------------------------------------------------------
        ' 同一性エバリュエータ	：受信した情報が同じかどうかを返す
        '----------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CKeyDevice) As Boolean
            ' objInfo must not be Nothing. Each comparison is an ordinal, case-sensitive
            ' String.Equals, and the first mismatch returns False.
            With objInfo
                ' Valueを比較する()
                If Not (Me.Type.Equals(.Type)) Then Return False
                If Not (Me.Status.Equals(.Status)) Then Return False
                If Not (Me.Installed.Equals(.Installed)) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
