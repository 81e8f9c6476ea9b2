' Describes one controller as three strings (Type, Name and Version) with read/write properties
' that XmlSerializer can fill. The constructor sets all three to empty strings, so Copy and Equals
' can call string methods on them without a Nothing check. Copy returns a field-by-field
' duplicate, and Equals tests the three fields in a fixed order.
Option Explicit On

Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(Namespace:="DataObjectV34.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerInfo

        Private myType As String
        ''' <summary>
        ''' タイプ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Private myName As String
        ''' <summary>
        ''' 名前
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

        Private myVersion As String
        ''' <summary>
        ''' バージョン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal Value As String)
                Me.myVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Public parameterless constructor that XmlSerializer needs; because it starts from empty
        ''' strings, two freshly created instances compare equal.
        ''' </summary>
        Public Sub New()
            myType = ""
            myName = ""
            myVersion = ""
        End Sub

#Region "Copy"
        ''' <summary>
        ''' Item.コントローラ情報クラスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CControllerInfo
            ' Strings are immutable, so assigning the same string references still gives an
            ' independent object.
            Dim [myClass] As New CControllerInfo

            With [myClass]
                .Type = Me.Type
                .Name = Me.Name
                .Version = Me.Version
            End With

            Return [myClass]
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Item.オブジェクト同値を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CControllerInfo) As Boolean
            ' objInfo must not be Nothing, and Me's fields must not be Nothing; a Nothing field on
            ' objInfo only makes String.Equals return False.
            With objInfo
                ' The comparison is ordinal and case-sensitive: Name "Ctl" against "CTL" is False.
                ' The first field that differs returns at once.
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Version.Equals(.Version) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
