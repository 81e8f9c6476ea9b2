' Serializable settings objects for a watermark, a WebDAV destination, a with-print switch and
' zoom, each holding string properties that XmlSerializer writes under the XmlType names given on
' the classes. Each class follows one pattern: a constructor that seeds defaults, a Copy that
' builds a new instance and fills it property by property, and a typed Equals overload that
' compares fields one at a time and stops at the first mismatch. On/off flags are stored as the
' text "On" or "Off" so they serialize as strings. Boolean wrapper properties marked XmlIgnore
' translate to and from that text for callers. CWatermark nests a CPositionAdjust and CZoom nests
' a CXYZoom, so their Copy and Equals hand the nested object to its own Copy and Equals.
Namespace Address.Parameter

    ''' <summary>
    ''' Watermark settings; XmlType makes the serialized type name "Watermark" instead of the class
    ''' name.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute( _
     TypeName:="Watermark" _
    )> _
    Public Class CWatermark
#Region " Property"
        ''' <summary>
        ''' Enable is raw text with no Boolean wrapper here, so whatever string was deserialized is
        ''' kept and compared as is.
        ''' </summary>
        Private myEnable As String
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Private myType As String
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        Private myDensity As String
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal value As String)
                myDensity = value
            End Set
        End Property
        Private myPositionAdjust As CPositionAdjust
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal value As CPositionAdjust)
                myPositionAdjust = value
            End Set
        End Property
#End Region

#Region " Function"
        ''' <summary>
        ''' Strings start empty and PositionAdjust gets its own instance, so Copy and Equals on a
        ''' freshly constructed object have a non-Nothing member to call into.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myType = ""
            myDensity = ""
            myPositionAdjust = New CPositionAdjust
        End Sub
        Public Function Copy() As CWatermark
            Dim objInfo As New CWatermark
            With objInfo
                .Enable = Enable
                .Type = Type
                .Density = Density
                ' PositionAdjust is cloned through its own Copy, so the copy does not share that
                ' object with the original; the strings can be assigned directly because .NET
                ' strings are immutable.
                .PositionAdjust = PositionAdjust.Copy
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Overloads adds a typed overload beside Object.Equals(Object), which is not overridden
        ''' and still compares references; only calls typed as CWatermark get this field-by-field
        ''' check. String.Equals is ordinal and case-sensitive, so "on" and "On" count as different.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
            With objInfo
                If Not (Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Type.Equals(.Type)) Then
                    Return False
                End If
                If Not (Density.Equals(.Density)) Then
                    Return False
                End If
                ' The nested position is judged by CPositionAdjust's own Equals, reached last
                ' after the three strings match.
                If Not PositionAdjust.Equals(.PositionAdjust) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' WebDAV destination settings: credentials, folder, host, port and two on/off flags kept as
    ''' text.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute( _
     TypeName:="WebDavMode" _
    )> _
    Public Class CWebDavMode
#Region " Constants"
        ''' <summary>
        ''' The Boolean wrappers write only these constants, and their getters return True only for
        ''' the _ON value.
        ''' </summary>
        Public Const WebDavProxy_ON As String = "On"
        Public Const WebDavProxy_OFF As String = "Off"
        Public Const WebDavSsl_ON As String = "On"
        Public Const WebDavSsl_OFF As String = "Off"
#End Region

#Region " Property "
        Private myUser As String
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property
        ''' <summary>
        ''' Password is copied, compared and written into GetKeyString the same way as every other
        ''' field.
        ''' </summary>
        Private myPassword As String
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property
        Private myFolder As String
        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal value As String)
                myFolder = value
            End Set
        End Property
        Private myAddress As String
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property
        ''' <summary>
        ''' The port is held as text, so any string is accepted; the constructor and SetDefault use
        ''' "80".
        ''' </summary>
        Private myPortNo As String
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        Private myProxy As String
        Public Property Proxy() As String
            Get
                Return myProxy
            End Get
            Set(ByVal value As String)
                myProxy = value
            End Set
        End Property
        Private mySsl As String
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal value As String)
                mySsl = value
            End Set
        End Property
#End Region


#Region " Function"
        ''' <summary>
        ''' Proxy and Ssl are set through the Boolean setters, which store "Off", so a new object
        ''' serializes both flags as "Off" rather than leaving them Nothing.
        ''' </summary>
        Public Sub New()
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            Me.IsProxy = False
            Me.IsSsl = False
        End Sub
        Public Function Copy() As CWebDavMode
            Dim objInfo As New CWebDavMode
            With objInfo
                .User = User
                .Password = Password
                .Folder = Folder
                .Address = Address
                .PortNo = PortNo
                ' Proxy and Ssl are copied as raw text, so even a value other than "On" or "Off"
                ' survives the copy unchanged.
                .Proxy = Proxy
                .Ssl = Ssl
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Seven string fields are compared in declaration order with ordinal, case-sensitive
        ''' String.Equals; the first difference returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean
            With objInfo
                If Not (User.Equals(.User)) Then
                    Return False
                End If

                If Not (Password.Equals(.Password)) Then
                    Return False
                End If

                If Not (Folder.Equals(.Folder)) Then
                    Return False
                End If

                If Not (Address.Equals(.Address)) Then
                    Return False
                End If

                If Not (PortNo.Equals(.PortNo)) Then
                    Return False
                End If

                ' This compares the stored text, so "Off" and "" are unequal even though IsProxy
                ' reads False for both.
                If Not (Proxy.Equals(.Proxy)) Then
                    Return False
                End If

                If Not (Ssl.Equals(.Ssl)) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Sets the same values as the constructor, so after this call the object Equals a new
        ''' CWebDavMode.
        ''' </summary>
        Public Sub SetDefault()
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            Me.IsProxy = False
            Me.IsSsl = False
        End Sub

        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the XML; only the Proxy string is serialized, and
        ''' this property just reads and writes it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsProxy() As Boolean
            Get
                ' Only text equal to "On" gives True; "Off", "", an unset field or any other text
                ' reads as False.
                If (myProxy = WebDavProxy_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    myProxy = WebDavProxy_ON
                Else
                    myProxy = WebDavProxy_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsSsl() As Boolean
            Get
                If (mySsl = WebDavSsl_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    mySsl = WebDavSsl_ON
                Else
                    mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Joins the seven fields in a fixed order, each followed by CrLf, the last one included.
        ''' Example: User "u", Password "p", Folder "", Address "h", PortNo "80", Proxy "Off", Ssl
        ''' "On" gives u CrLf p CrLf CrLf h CrLf 80 CrLf Off CrLf On CrLf; the empty folder still
        ''' takes up its own line.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim tempStr As New System.Text.StringBuilder
            tempStr.Append(myUser)
            tempStr.Append(ControlChars.CrLf)
            tempStr.Append(myPassword)
            tempStr.Append(ControlChars.CrLf)
            tempStr.Append(myFolder)
            tempStr.Append(ControlChars.CrLf)
            tempStr.Append(myAddress)
            tempStr.Append(ControlChars.CrLf)
            tempStr.Append(myPortNo)
            tempStr.Append(ControlChars.CrLf)
            tempStr.Append(myProxy)
            tempStr.Append(ControlChars.CrLf)
            tempStr.Append(mySsl)
            tempStr.Append(ControlChars.CrLf)
            Return tempStr.ToString()
        End Function
#End Region

    End Class
    ''' <summary>
    ''' A single on/off switch serialized as type "WithPrint"; it starts, and resets, to "Off".
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute( _
     TypeName:="WithPrint" _
)> _
    Public Class CWithPrint
#Region " Constants"
        Public Const ComOnOffEnabledOff As String = "Off"
        Public Const ComOnOffEnabledOn As String = "On"
#End Region

#Region " Property"
        Private myEnable As String
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
#End Region

#Region " Function"
        Public Sub New()
            myEnable = ComOnOffEnabledOff
        End Sub
        Public Function Copy() As CWithPrint
            Dim objInfo As New CWithPrint
            With objInfo
                .Enable = Enable
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Compares the raw text, so any difference in case or spelling makes the objects unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
            With objInfo
                If Not (Enable.Equals(.Enable)) Then
                    Return False
                End If
            End With
            Return True
        End Function
        Public Sub SetDefault()
            myEnable = ComOnOffEnabledOff
        End Sub

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only exact "On" reads as True; every other stored text, including "", reads as
                ' False.
                If (myEnable = ComOnOffEnabledOn) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    myEnable = ComOnOffEnabledOn
                Else
                    myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property
#End Region

    End Class

    ''' <summary>
    ''' X and Y zoom factors, both held as text and defaulting to "1".
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute( _
     TypeName:="XYZoom" _
    )> _
    Public Class CXYZoom
#Region " Property"
        Private myX As String
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal value As String)
                myX = value
            End Set
        End Property
        Private myY As String
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal value As String)
                myY = value
            End Set
        End Property
#End Region

#Region " Function"
        Public Sub New()
            myX = "1"
            myY = "1"
        End Sub
        Public Function Copy() As CXYZoom
            Dim objInfo As New CXYZoom
            With objInfo
                .X = X
                .Y = Y
            End With
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
            With objInfo
                If Not (X.Equals(.X)) Then
                    Return False
                End If
                If Not (Y.Equals(.Y)) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' Puts back the constructor's values, "1" for both axes.
        ''' </summary>
        Public Sub SetDefault()
            myX = "1"
            myY = "1"
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Zoom settings: a magnification type, an automatic flag stored as text, and a nested CXYZoom
    ''' for the per-axis factors.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute( _
   TypeName:="Zoom" _
  )> _
    Public Class CZoom
#Region " Property"
        Private myMagType As String
        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal value As String)
                myMagType = value
            End Set
        End Property
        ''' <summary>
        ''' XmlElementAttribute renames the element to "Auto"; the field holds the text form of a
        ''' Boolean, read and written through IsAutoInfo.
        ''' </summary>
        Private myAutoInfo As String
        <System.Xml.Serialization.XmlElementAttribute("Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
        End Property
        Private myXYZoom As CXYZoom
        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal value As CXYZoom)
                myXYZoom = value
            End Set
        End Property
#End Region


#Region " Function"
        Public Sub New()
            myMagType = ""
            ' Assigning False to a String field stores the converted text "False" under VB's
            ' implicit conversion, so a new object writes "False" in its Auto element.
            myAutoInfo = False
            myXYZoom = New CXYZoom

        End Sub
        Public Function Copy() As CZoom
            Dim objInfo As New CZoom
            With objInfo
                .MagType = MagType
                .AutoInfo = AutoInfo
                ' XYZoom is cloned through its own Copy, so the two CZoom objects do not share X
                ' and Y.
                .XYZoom = XYZoom.Copy()
            End With
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
            With objInfo
                If Not (MagType.Equals(.MagType)) Then
                    Return False
                End If
                ' This compares stored text, so "False" and "false" are unequal here even though
                ' CBool reads both as False.
                If Not (AutoInfo.Equals(.AutoInfo)) Then
                    Return False
                End If
                If Not XYZoom.Equals(.XYZoom) Then
                    Return False
                End If
            End With
            Return True
        End Function
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = False
            ' Resets the existing CXYZoom in place rather than replacing it, so any other
            ' reference to this same XYZoom object also sees X and Y go back to "1".
            myXYZoom.SetDefault()

        End Sub
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool parses the text: "True" and "False" convert in any case, numeric text such
                ' as "0" or "1" converts as a number, and text it cannot parse throws
                ' InvalidCastException.
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so the setter only ever writes one of
                ' those two strings.
                myAutoInfo = CStr(value)
            End Set
        End Property

#End Region

    End Class
End Namespace
