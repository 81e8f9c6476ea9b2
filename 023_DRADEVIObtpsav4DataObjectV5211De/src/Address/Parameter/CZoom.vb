' Holds a magnification setting made of MagType text, an Auto flag kept as text, and a nested
' CXYZoom. Copy and Equals pass the nested object to its own Copy and Equals, and SetDefault
' resets it in place.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType("Zoom")> _
Public Class CZoom
    Private myMagType As String = ""
    ''' <summary>
    ''' CStr(False) stores the text "False", which CBool reads back in IsAutoInfo.
    ''' </summary>
    Private myAutoInfo As String = CStr(False)
    Private myXYZoom As New CXYZoom
    Public Property MagType() As String
        Get
            Return myMagType
        End Get
        Set(ByVal value As String)
            myMagType = value
        End Set
    End Property
    ''' <summary>
    ''' Written to XML under the element name Auto rather than AutoInfo.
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
    Public Property XYZoom() As CXYZoom
        Get
            Return myXYZoom
        End Get
        Set(ByVal value As CXYZoom)
            myXYZoom = value
        End Set
    End Property
    Public Function Copy() As CZoom
        Dim obj As CZoom
        obj = New CZoom()
        With obj
            .MagType = Me.MagType
            .AutoInfo = Me.AutoInfo
            ' Copying the nested object gives the copy its own CXYZoom, so later changes to X or Y
            ' on one side do not reach the other.
            .XYZoom = Me.XYZoom.Copy()
        End With
        Return obj
    End Function
    Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
        Dim target As CZoom = CType(objInfo, CZoom)
        If (Me.MagType.Equals(target.MagType) = False) Then
            Return False
        End If
        If (Me.AutoInfo.Equals(target.AutoInfo) = False) Then
            Return False
        End If
        If (Me.XYZoom.Equals(target.XYZoom) = False) Then
            Return False
        End If
        Return True
    End Function
    Public Sub SetDefault()
        Me.myMagType = ""
        Me.myAutoInfo = CStr(False)
        ' Resets the current nested object instead of replacing it, so anything else holding the
        ' same CXYZoom instance, for example one assigned through the XYZoom setter, also sees "1"
        ' and "1".
        Me.myXYZoom.SetDefault()
    End Sub
    ''' <summary>
    ''' Not serialized. The getter needs AutoInfo to hold text that CBool accepts, such as "True" or
    ''' "False", and the setter stores CStr of the Boolean, which gives "True" or "False".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAutoInfo() As Boolean
        Get
            Return CBool(Me.myAutoInfo)
        End Get
        Set(ByVal value As Boolean)
            Me.myAutoInfo = CStr(value)
        End Set
    End Property
End Class
End Namespace
