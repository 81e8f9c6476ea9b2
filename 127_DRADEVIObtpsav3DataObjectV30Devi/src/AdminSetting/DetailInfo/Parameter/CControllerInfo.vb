' Holds one controller entry as three strings for type, name and version, and is the element type
' of CControllerDetailCollection. Copy produces a new instance with the same strings and Equals
' compares all three as text; the collection's Copy and Equals call these for each entry.
Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' コントローラーリストのデータクラスです。
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerInfo

#Region "Member"
        ''' <summary>
        ''' All three default to empty strings, so Equals works on a new instance; a Nothing set
        ''' through a setter would make it throw.
        ''' </summary>
        Private myType As String = ""
        Private myName As String = ""
        Private myVersion As String = ""
#End Region

#Region "Property"

        ''' <summary>Typeのデータ</summary>
        ''' <value>Typeのデータ</value>
        ''' <returns>Typeのデータ</returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>Nameのデータ</summary>
        ''' <value>Nameのデータ</value>
        ''' <returns>Nameのデータ</returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        ''' <summary>Versionのデータ</summary>
        ''' <value>Versionのデータ</value>
        ''' <returns>Versionのデータ</returns>
        ''' <remarks></remarks>
        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal Value As String)
                ' Version is free text; it is not parsed or ordered as a number here.
                Me.myVersion = Value
            End Set
        End Property

#End Region

#Region "constructor"
        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'プロパティー初期設定
        End Sub
#End Region

#Region "method"
        ''' <summary>
        ''' データー複製処理
        ''' </summary>
        ''' <returns>複製本体</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CControllerInfo
            ' The new instance receives each string; sharing immutable strings keeps the clone
            ' independent.
            Dim objCopy As New CControllerInfo
            With objCopy
                .Type = Me.Type
                .Name = Me.Name
                .Version = Me.Version
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CControllerInfo) As Boolean

            ' objInfo must not be Nothing. Comparison is ordinal text, so a Version of "2.1" and
            ' one of "2.10" differ, and the first mismatch returns False.
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Version.Equals(.Version) Then Return False
            End With
            ' Reached only when type, name and version all match.
            Return True
        End Function

#End Region

    End Class
End Namespace
