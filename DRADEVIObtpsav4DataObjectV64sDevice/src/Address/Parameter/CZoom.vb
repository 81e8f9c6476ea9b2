' Holds a magnification type, an automatic-zoom value stored as a string and serialized as the
' element Auto, and a nested CXYZoom. Copy deep-copies the nested zoom through CXYZoom.Copy.
' Equals compares the three members in order. SetDefault resets the nested object in place rather
' than replacing it.
Imports System.Xml.Serialization
Namespace Address.Parameter

    <XmlType(TypeName:="Zoom")> _
    Public Class CZoom
        Private myMagType As String
        Private myAutoInfo As String
        Private myXYZoom As CXYZoom

#Region "プロパティ"

        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal Value As String)
                myMagType = Value
            End Set
        End Property

        <XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal Value As String)
                myAutoInfo = Value
            End Set
        End Property
        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal Value As CXYZoom)
                myXYZoom = Value
            End Set
        End Property

#End Region


#Region "コンストラクタ"

        Public Sub New()

            myMagType = ""
            myAutoInfo = False
            myXYZoom = New CXYZoom

        End Sub

#End Region


#Region "メソッド"

        ''' <summary>
        ''' インスタンスをコピー
        ''' </summary>
        Public Function Copy() As CZoom
            Dim objInfo As New CZoom
            With objInfo
                .MagType = MagType
                .AutoInfo = AutoInfo
                .XYZoom = XYZoom.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' インスタンスを比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
            ' Compares the members in order and returns False at the first difference. The XYZoom
            ' check delegates to CXYZoom.Equals, and objInfo must not be Nothing.
            With objInfo
                If Not MagType.Equals(.MagType) Then Return False
                If Not AutoInfo.Equals(.AutoInfo) Then Return False
                If Not XYZoom.Equals(.XYZoom) Then Return False
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = False
            ' Resets the existing CXYZoom instead of creating a new one, so any caller holding the
            ' XYZoom reference sees it go back to X "1" and Y "1".
            myXYZoom.SetDefault()
        End Sub

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only AutoInfo is written, under the
        ''' element name Auto.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As Boolean)
                myAutoInfo = value
            End Set
        End Property


#End Region

    End Class
End Namespace
