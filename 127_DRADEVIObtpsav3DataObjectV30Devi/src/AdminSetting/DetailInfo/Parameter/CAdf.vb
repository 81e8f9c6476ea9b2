' Holds an Adf option's Installed and Type strings as an XML-serializable parameter nested in
' CLoadingOption. Copy and Equals cover both fields, and CLoadingOption's own Copy and Equals call
' them.
Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' 増設オプション　Adfのデータクラスです。
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CAdf

#Region "Member"
        ''' <summary>
        ''' Installed is a string, not a Boolean; nothing here parses it, so "True" and "true" are
        ''' stored and compared as different values.
        ''' </summary>
        Private myInstalled As String = ""
        Private myType As String = ""
#End Region

#Region "Property"

        ''' <summary>Installedのデータ</summary>
        ''' <value>Installedのデータ</value>
        ''' <returns>Installedのデータ</returns>
        ''' <remarks></remarks>
        Public Property Installed() As String
            Get
                Return Me.myInstalled
            End Get
            Set(ByVal Value As String)
                Me.myInstalled = Value
            End Set
        End Property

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
        Public Function Copy() As CAdf
            ' Copies both strings into a new instance; strings are immutable, so the clone stays
            ' independent.
            Dim objCopy As New CAdf

            With objCopy
                .Installed = Me.Installed
                .Type = Me.Type
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAdf) As Boolean

            ' objInfo must not be Nothing; both fields are compared with ordinal String.Equals,
            ' and the method returns False at the first difference.
            With objInfo
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False

            End With
            ' Reached only when Installed and Type both match.
            Return True
        End Function

#End Region

    End Class

End Namespace
