Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Class for compression
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCompression
        ''' <summary>
        ''' Mh, Mr, Mmr and Jbig hold "True"/"False" strings read through CBool, while JpegColor and
        ''' JpegGray hold "On"/"Off" and are compared with "On". A value in the wrong form makes the
        ''' Is... property throw or return False. By default only Mh is on.
        ''' </summary>
        Private myMh As String = "True"
        Private myMr As String = "False"
        Private myMmr As String = "False"
        Private myJbig As String = "False"
        Private myJpegColor As String = COMMON_OFF
        Private myJpegGray As String = COMMON_OFF


        ''' <summary>
        ''' These have the same values as CCircuitParameter's COMMON_ON and COMMON_OFF. This class
        ''' reads only its own copies.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>Gets or sets Mh</summary>
        ''' <value>possible value: true or false</value>
        ''' <returns>String</returns>
        ''' <remarks>Mh</remarks>
        Public Property Mh() As String
            Get
                Return myMh
            End Get
            Set(ByVal Value As String)
                myMh = Value
            End Set
        End Property

        ''' <summary>Gets or sets Mr</summary>
        ''' <value>possible value: true or false</value>
        ''' <returns>String</returns>
        ''' <remarks>Mr</remarks>
        Public Property Mr() As String
            Get
                Return myMr
            End Get
            Set(ByVal Value As String)
                myMr = Value
            End Set
        End Property

        ''' <summary>Gets or sets Mmr</summary>
        ''' <value>possible value: true or false</value>
        ''' <returns>String</returns>
        ''' <remarks>Mmr</remarks>
        Public Property Mmr() As String
            Get
                Return myMmr
            End Get
            Set(ByVal Value As String)
                myMmr = Value
            End Set
        End Property

        ''' <summary>Gets or sets Jbig</summary>
        ''' <value>possible value: true or false</value>
        ''' <returns>String</returns>
        ''' <remarks>Jbig</remarks>
        Public Property Jbig() As String
            Get
                Return myJbig
            End Get
            Set(ByVal Value As String)
                myJbig = Value
            End Set
        End Property

        ''' <summary>Gets or sets Jpeg Color</summary>
        ''' <value>possible value: On or Off</value>
        ''' <returns>String</returns>
        ''' <remarks>JpegColor</remarks>
        Public Property JpegColor() As String
            Get
                Return myJpegColor
            End Get
            Set(ByVal Value As String)
                myJpegColor = Value
            End Set
        End Property

        ''' <summary>Gets or sets Jpeg Gray</summary>
        ''' <value>possible value: On or Off</value>
        ''' <returns>String</returns>
        ''' <remarks>JpegGray</remarks>
        Public Property JpegGray() As String
            Get
                Return myJpegGray
            End Get
            Set(ByVal Value As String)
                myJpegGray = Value
            End Set
        End Property

        ''' <summary>
        ''' Deep copy of CCompression
        ''' </summary>
        ''' <returns>Copied CCompression</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCompression
            ' All six members are strings, so plain assignment gives an independent copy.
            Dim objTmp As New CCompression()
            With objTmp
                .Mh = Mh
                .Mr = Mr
                .Mmr = Mmr
                .Jbig = Jbig
                .JpegColor = JpegColor
                .JpegGray = JpegGray
            End With
            Return objTmp
        End Function

        ''' <summary>
        ''' Compare the property with specified object's.
        ''' </summary>
        ''' <param name="objInfo">Specified object to be compared</param>
        ''' <returns>If all property values are equal, returns True. Otherwise, returns False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCompression) As Boolean
            ' objInfo must not be Nothing. Comparison is ordinal, so "true" and "True" in Mh
            ' differ here even though IsMh reads both as True.
            With objInfo
                If Me.Mh.Equals(.Mh) = False Then
                    Return False
                End If
                If Me.Mr.Equals(.Mr) = False Then
                    Return False
                End If
                If Me.Mmr.Equals(.Mmr) = False Then
                    Return False
                End If
                If Me.Jbig.Equals(.Jbig) = False Then
                    Return False
                End If
                If Me.JpegColor.Equals(.JpegColor) = False Then
                    Return False
                End If
                If Me.JpegGray.Equals(.JpegGray) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>Gets or sets whether to use Mh or not.</summary>
        ''' <value>Mh True if enable, False if disable.</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsMh() As Boolean
            Get
                ' An empty or non-boolean Mh throws InvalidCastException. There is no
                ' fill-on-empty step here as in IsJpegColor.
                Return CBool(myMh)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True"/"False", the same form as the initial values. A value set
                ' here therefore compares equal to a fresh instance holding the same state.
                myMh = CStr(Value)
            End Set
        End Property


        ''' <summary>Gets or sets whether to use Mr or not.</summary>
        ''' <value>Mr True if enable, False if disable.</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsMr() As Boolean
            Get
                Return CBool(myMr)
            End Get
            Set(ByVal Value As Boolean)
                myMr = CStr(Value)
            End Set
        End Property


        ''' <summary>Gets or sets whether to use Mmr or not.</summary>
        ''' <value>Mmr True if enable, False if disable.</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsMmr() As Boolean
            Get
                Return CBool(myMmr)
            End Get
            Set(ByVal Value As Boolean)
                myMmr = CStr(Value)
            End Set
        End Property


        ''' <summary>Gets or sets whether to use JBIG or not.</summary>
        ''' <value>JBIG True if enable, False if disable.</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsJbig() As Boolean
            Get
                Return CBool(myJbig)
            End Get
            Set(ByVal Value As Boolean)
                myJbig = CStr(Value)
            End Set
        End Property


        ''' <summary>Gets or sets whether to use JPEG Color or not.</summary>
        ''' <value>JPEG Color True if enable, False if disable.</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsJpegColor() As Boolean
            Get
                ' In Visual Basic, comparing a string with = Nothing is also True for "", so an
                ' unset value of either kind is stored back as "Off" on read.
                If myJpegColor = Nothing OrElse myJpegColor.Length = 0 Then
                    myJpegColor = COMMON_OFF
                End If

                ' Only the exact "On" counts; "on" or "True" read as False.
                If myJpegColor.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myJpegColor = COMMON_ON
                Else
                    myJpegColor = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>Gets or sets whether to use JPEG Gray or not.</summary>
        ''' <value>JPEG Gray True if enable, False if disable.</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsJpegGray() As Boolean
            Get
                ' As in IsJpegColor, an empty or Nothing value becomes "Off" on read, which
                ' changes what Equals and the XML output see.
                If myJpegGray = Nothing OrElse myJpegGray.Length = 0 Then
                    myJpegGray = COMMON_OFF
                End If

                If myJpegGray.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myJpegGray = COMMON_ON
                Else
                    myJpegGray = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
