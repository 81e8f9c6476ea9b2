' Holds zoom settings (a magnification type, an auto flag and a nested CXYZoom) for XML
' serialisation under the type name Zoom. The auto flag is kept as text and read as a Boolean
' through IsAutoInfo, which the serialiser ignores. Copy and SetDefault reach into the nested
' CXYZoom through its own Copy and SetDefault.
Namespace Address.Parameter
    <System.Xml.Serialization.XmlType("Zoom")> Public Class CZoom
#Region "Properties"
        Dim myMagType As String = ""
        ''' <summary>
        ''' The Boolean False is converted to the text "False" here and again in SetDefault, so
        ''' AutoInfo holds "False" on a new or reset instance.
        ''' </summary>
        Dim myAutoInfo As String = False
        Dim myXYZoom As New CXYZoom

        Public Property MagType As String '拡大倍率
            Get
                Return Me.myMagType
            End Get
            Set(ByVal Value As String)
                Me.myMagType = Value
            End Set
        End Property
        ''' <summary>
        ''' This property is serialised as an element named Auto rather than AutoInfo.
        ''' </summary>
        <Xml.Serialization.XmlElement(ElementName:="Auto")> Public Property AutoInfo As String
            Get
                Return Me.myAutoInfo
            End Get
            Set(ByVal Value As String)
                Me.myAutoInfo = Value
            End Set
        End Property
        Public Property XYZoom As CXYZoom
            Get
                Return Me.myXYZoom
            End Get
            Set(ByVal Value As CXYZoom)
                Me.myXYZoom = Value
            End Set
        End Property
#End Region
#Region "Utility"
        ' Simply copy the instance.
        Public Function Copy() As CZoom
            Dim objInfo As New CZoom

            With objInfo
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                .XYZoom = Me.XYZoom.Copy()
            End With

            Return objInfo
        End Function

        ' Check the equality of the instance.
        Public Function Equals(ByVal objInfo As CZoom) As Boolean
            With objInfo
                If Me.MagType.Equals(.MagType) = False Then Return False
                If Me.AutoInfo.Equals(.AutoInfo) = False Then Return False
                If Me.XYZoom.Equals(.XYZoom) = False Then Return False
            End With

            Return True          ' agree
        End Function
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = False
            ' Resets the existing nested object in place instead of replacing it, so any holder of
            ' the XYZoom reference also sees the reset.
            myXYZoom.SetDefault()
        End Sub
#End Region
        <Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool accepts True or False text in any letter case, and numeric text where any
                ' non-zero number is True; other text, including an empty string, raises
                ' InvalidCastException.
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False", which the getter reads back
                ' unchanged.
                myAutoInfo = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
