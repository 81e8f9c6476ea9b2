' Describes one controller by three strings, its type, name and version, and is the element type
' of CControllerDetailCollection. Copy clones the three into a new object, and Equals compares
' them in the order type, name, version.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' コントローラ情報
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerInfo

        ''' <summary>
        ''' Defaults are empty strings, so a new controller has no Nothing fields for Equals to
        ''' dereference.
        ''' </summary>
        Private myType As String = ""
        Private myName As String = ""
        Private myVersion As String = ""

        ''' <summary>
        ''' コントローラの種類
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' コントローラの名称
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' コントローラのバージョン
        ''' </summary>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトと同じ値を持つオブジェクトを生成します.
        ''' </summary>
        ''' <returns>生成された値を持つオブジェクト</returns>
        Public Function Copy() As CControllerInfo

            ' CControllerDetailCollection.Copy calls this for each entry, which keeps its copied
            ' list free of shared controller objects.
            Dim objInfo As New CControllerInfo
            With objInfo
                .Type = Me.Type
                .Name = Me.Name
                .Version = Me.Version
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 指定されたオブジェクトと値が等しいかどうかを判定します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>値が等しい場合、Trueを返します.</returns>
        Public Function Equals(ByVal objInfo As CControllerInfo) As Boolean
            With objInfo
                ' Version is compared as text, so "2.10" and "2.1" differ. There is no numeric
                ' version ordering here, only an exact ordinal match.
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Version.Equals(.Version) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
