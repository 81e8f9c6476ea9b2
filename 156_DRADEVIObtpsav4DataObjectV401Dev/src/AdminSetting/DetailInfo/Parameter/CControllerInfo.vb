' Describes one controller by three text values, Type, Name and Version, each starting empty. Copy
' returns a new instance holding the same strings, and Equals compares all three.
Imports System.Collections.Generic

Namespace AdminSetting.DetailInfo.Parameter
<Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CControllerInfo

#Region " Field "

    Private myType As String
    Private myName As String
    Private myVersion As String

#End Region

#Region " 公開プロパティ定義 "

    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal value As String)
            myType = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property

    Public Property Version() As String
        Get
            Return myVersion
        End Get
        Set(ByVal value As String)
            myVersion = value
        End Set
    End Property

#End Region


#Region " コンストラクタ "

    ''' <summary>
    ''' The empty defaults let Equals call String.Equals on each field without a Nothing check. A
    ''' field later set to Nothing makes Equals throw.
    ''' </summary>
    Public Sub New()
        myType = ""
        myName = ""
        myVersion = ""
    End Sub

#End Region

#Region " Public Method "

    Public Function Copy() As CControllerInfo

        Dim _copy As New CControllerInfo
        With _copy
            .Type = Type
            .Name = Name
            .Version = Version
        End With
        Return _copy

    End Function

    Public Function Equals(ByVal objInfo As CControllerInfo) As Boolean
        Dim _info As CControllerInfo = objInfo
        ' Comparison is ordinal and case-sensitive, so Version "1.0" against "1.0 ", or Name "a"
        ' against "A", returns False. objInfo must not be Nothing.
        If Not Type.Equals(_info.Type) Then
            Return False
        End If

        If Not Name.Equals(_info.Name) Then
            Return False
        End If

        If Not Version.Equals(_info.Version) Then
            Return False
        End If

        _info = Nothing
        Return True

    End Function
#End Region

End Class
End Namespace
