' Groups a magnification type, an auto flag and a nested CXYZoom for XML serialization under the
' type name Zoom. The auto flag is stored as the text of a Boolean, written as the element Auto,
' and read through IsAutoInfo, which the serializer skips. Copy and Equals go down into the nested
' CXYZoom through its own Copy and Equals, and SetDefault resets that nested object in place.
Namespace Address.Parameter
    ''' <summary>
    ''' Zoom
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Zoom")> _
    Public Class CZoom
#Region "Variable declaration"
        Private myMagType As String
        Private myAutoInfo As String
        Private myXYZoom As CXYZoom
#End Region

#Region "Property"
        ''' <summary>
        ''' MagType
        ''' </summary>
        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal value As String)
                myMagType = value
            End Set
        End Property

        ''' <summary>
        ''' AutoInfo
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
        End Property

        ''' <summary>
        ''' XYZoom
        ''' </summary>
        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal value As CXYZoom)
                myXYZoom = value
            End Set
        End Property
#End Region

#Region "constructor"
        Sub New()
            myMagType = ""
            ' CStr(False) gives the text "False", the form IsAutoInfo expects to convert back.
            myAutoInfo = CStr(False)
            myXYZoom = New CXYZoom
        End Sub
#End Region

#Region "public function"
        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CZoom

            Dim objInfo As CZoom = Nothing
            objInfo = New CZoom
            With objInfo
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                ' The nested object is copied through CXYZoom.Copy, so the two Zoom instances
                ' never share one XYZoom.
                .XYZoom = Me.XYZoom.Copy
            End With
            Copy = objInfo
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean

            With objInfo
                If Not Me.MagType.Equals(.MagType) Then Return False
                If Not Me.AutoInfo.Equals(.AutoInfo) Then Return False
                ' Me.XYZoom is typed CXYZoom, so the typed Equals overload of CXYZoom is used
                ' rather than reference equality.
                If Not Me.XYZoom.Equals(.XYZoom) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Set Default
        ''' </summary>
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = CStr(False)
            ' Resets the existing nested object instead of creating a new one, so anyone holding
            ' that XYZoom sees the reset. XYZoom must not be Nothing here.
            myXYZoom.SetDefault()
        End Sub

#Region "IsAutoInfo"
        ''' <summary>
        ''' IsAutoInfo
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool converts text such as "True" or "False". Text it cannot convert, such as
                ' "" or "yes", raises InvalidCastException.
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", so a value set here always converts back.
                myAutoInfo = CStr(value)
            End Set
        End Property
#End Region

#End Region

    End Class
End Namespace
