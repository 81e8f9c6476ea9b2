' Holds zoom settings: a magnification type, an automatic flag stored as text and written to XML
' under the element name Auto, and a nested CXYZoom with separate X and Y factors. Copy
' deep-copies the nested factors, and Equals compares the strings ordinally before delegating to
' CXYZoom.Equals. SetDefault resets the strings and the nested object in place.
Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="Zoom")> Public Class CZoom

#Region "Properties"
        Private myMagType As String = ""
        Public Property [MagType]() As String
            Get
                Return myMagType
            End Get
            Set(ByVal Value As String)
                myMagType = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "False" so IsAutoInfo can parse it with CBool before any assignment.
        ''' </summary>
        Private myAutoInfo As String = CStr(False)
        <System.Xml.Serialization.XmlElement(ElementName:="Auto")> _
        Public Property [AutoInfo]() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal Value As String)
                myAutoInfo = Value
            End Set
        End Property

        Private myXYZoom As CXYZoom = New CXYZoom()
        Public Property [XYZoom]() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal Value As CXYZoom)
                myXYZoom = Value
            End Set
        End Property
#End Region

        Public Function Copy() As CZoom
            Dim resInfo As CZoom = New CZoom
            With resInfo
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                ' Uses CXYZoom.Copy so the duplicate owns its own factors.
                .XYZoom = Me.XYZoom.Copy()
            End With
            Return resInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean

            With objInfo
                If Not Me.MagType.Equals(.MagType) Then
                    Return False
                End If
                If Not Me.AutoInfo.Equals(.AutoInfo) Then
                    Return False
                End If
                If Not Me.XYZoom.Equals(.XYZoom) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Resets the existing nested object rather than replacing it, so any caller holding the
        ''' XYZoom reference sees the defaults too.
        ''' </summary>
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = CStr(False)
            myXYZoom.SetDefault()
        End Sub

        ''' <summary>
        ''' This is the Boolean view of AutoInfo and is left out of XML; reading it needs text that
        ''' CBool can convert.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property [IsAutoInfo]() As Boolean
            Get
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal Value As Boolean)
                myAutoInfo = CStr(Value)
            End Set
        End Property

    End Class

End Namespace
