' Holds one version entry as a name and code pair and is the element type of CVersionCollection.
' Copy returns a new instance holding both strings and Equals compares both as text; the
' collection's Copy and Equals call these for every entry.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' バージョン情報のデータクラスです。
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo")> _
    Public Class CVersion

#Region "Member"
        ''' <summary>
        ''' Both fields default to empty strings, so Equals can call String.Equals on them for a new
        ''' entry.
        ''' </summary>
        Private myName As String = ""
        Private myCode As String = ""
#End Region

#Region "Property"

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

        ''' <summary>Codeのデータ</summary>
        ''' <value>Codeのデータ</value>
        ''' <returns>Codeのデータ</returns>
        ''' <remarks></remarks>
        Public Property Code() As String
            Get
                Return Me.myCode
            End Get
            Set(ByVal Value As String)
                Me.myCode = Value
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
        Public Function Copy() As CVersion
            ' The new instance receives both strings; the source is left untouched.
            Dim objCopy As New CVersion

            With objCopy
                .Name = Me.Name
                .Code = Me.Code
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CVersion) As Boolean

            ' objInfo must not be Nothing. Code is compared as text, not as a version number, so
            ' "1.0" and "1.00" differ.
            With objInfo
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Code.Equals(.Code) Then Return False
            End With
            ' Reached only when name and code both match exactly.
            Return True
        End Function

#End Region

    End Class


End Namespace
