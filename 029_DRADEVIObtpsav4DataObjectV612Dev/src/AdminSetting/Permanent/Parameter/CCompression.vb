Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>Compression setting public class</summary>
    Public Class CCompression

#Region " Member "
        ''' <summary>Mh member variable</summary>
        Private myMh As String
        ''' <summary>Mr member variable</summary>
        Private myMr As String
        ''' <summary>Mmr member variable</summary>
        Private myMmr As String
        ''' <summary>Jbig member variable</summary>
        Private myJbig As String
        ''' <summary>JpegColor member variable</summary>
        Private myJpegColor As String
        ''' <summary>JpegGray member variable</summary>
        Private myJpegGray As String
#End Region

#Region " Constants "
        ''' <summary>On value when the setting is checked</summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>Off value when the setting is checked</summary>
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region " Property "
        ''' <summary>Gets or sets Mh Property</summary>
        ''' <value>string value to mh member</value>
        ''' <returns>string value to mh member</returns>
        Public Property Mh() As String
            Get
                Return myMh
            End Get
            Set(ByVal Value As String)
                myMh = Value
            End Set
        End Property
        ''' <summary>Gets or sets Mr Property</summary>
        ''' <value>string value to mr member</value>
        ''' <returns>string value to mr member</returns>
        Public Property Mr() As String
            Get
                Return myMr
            End Get
            Set(ByVal Value As String)
                myMr = Value
            End Set
        End Property
        ''' <summary>Gets or sets Mmr Property</summary>
        ''' <value>string value to mmr member</value>
        ''' <returns>string value to mmr member</returns>
        Public Property Mmr() As String
            Get
                Return myMmr
            End Get
            Set(ByVal Value As String)
                myMmr = Value
            End Set
        End Property
        ''' <summary>Gets or sets Jbig Property</summary>
        ''' <value>string value to jbig member</value>
        ''' <returns>string value to jbig member</returns>
        Public Property Jbig() As String
            Get
                Return myJbig
            End Get
            Set(ByVal Value As String)
                myJbig = Value
            End Set
        End Property
        ''' <summary>Gets or sets JpegColor Property</summary>
        ''' <value>string value to jpegColor member</value>
        ''' <returns>string value to jpegColor member</returns>
        Public Property JpegColor() As String
            Get
                Return myJpegColor
            End Get
            Set(ByVal Value As String)
                myJpegColor = Value
            End Set
        End Property
        ''' <summary>Gets or sets JpegGray Property</summary>
        ''' <value>string value to jpegGray member</value>
        ''' <returns>string value to jpegGray member</returns>
        Public Property JpegGray() As String
            Get
                Return myJpegGray
            End Get
            Set(ByVal Value As String)
                myJpegGray = Value
            End Set
        End Property

#End Region

#Region " Constructors & Destructors "
        ''' <summary>
        ''' コンストラクタです.
        ''' </summary>
        Public Sub New()
            ' Mh, Mr, Mmr and Jbig hold "True"/"False" because their accessors use CBool and CStr.
            ' JpegColor and JpegGray hold "On"/"Off" instead. Writing one form into a field that
            ' expects the other breaks that field's accessor.
            myMh = ("True")
            myMr = ("False")
            myMmr = ("False")
            myJbig = ("False")
            myJpegColor = (COMMON_OFF)
            myJpegGray = (COMMON_OFF)
        End Sub
#End Region

#Region " Public Method "
        ''' <summary>
        ''' Copy a CCompression instance to new one.
        ''' </summary>
        ''' <returns>A CCompression instance</returns>
        Public Function Copy() As CCompression
            ' Each of the six strings is copied, so the new instance does not depend on this one.
            Dim objCopy As New CCompression
            With objCopy
                .Mh = Me.Mh
                .Mr = Me.Mr
                .Mmr = Me.Mmr
                .Jbig = Me.Jbig
                .JpegColor = Me.JpegColor
                .JpegGray = Me.JpegGray
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Determines whether an instance of this CCompression class is equal to another.
        ''' </summary>
        ''' <param name="objInfo">Instance to compare</param>
        ''' <returns>True : If the two CCompression instance are equal. 
        ''' <para>False: If they are different.</para></returns>
        Public Function Equals(ByVal objInfo As CCompression) As Boolean
            With objInfo
                ' Equals compares the stored strings, not the Boolean views. "True" and "true"
                ' therefore differ here, although IsMh reads both as True. A Nothing argument or
                ' field throws NullReferenceException.
                If Not (Me.Mh.Equals(objInfo.Mh)) Then Return False
                If Not (Me.Mr.Equals(objInfo.Mr)) Then Return False
                If Not (Me.Mmr.Equals(objInfo.Mmr)) Then Return False
                If Not (Me.Jbig.Equals(objInfo.Jbig)) Then Return False
                If Not (Me.JpegColor.Equals(objInfo.JpegColor)) Then Return False
                If Not (Me.JpegGray.Equals(objInfo.JpegGray)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>Gets or sets the Mh setting as a Boolean</summary>
        <XmlIgnore()> _
        Public Property IsMh() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case. An empty string or "On" throws
                ' InvalidCastException; unlike IsJpegColor, there is no fallback for empty values.
                ' XmlIgnore keeps these Boolean views out of XML, so only the string fields are
                ' written.
                Return CBool(myMh)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) gives "True", which matches the literal form the constructor stores.
                myMh = CStr(Value)
            End Set
        End Property

        ''' <summary>Gets or sets the Mr setting as a Boolean</summary>
        <XmlIgnore()> _
        Public Property IsMr() As Boolean
            Get
                Return CBool(myMr)
            End Get
            Set(ByVal Value As Boolean)
                myMr = CStr(Value)
            End Set
        End Property

        ''' <summary>Gets or sets the Mmr setting as a Boolean</summary>
        <XmlIgnore()> _
        Public Property IsMmr() As Boolean
            Get
                Return CBool(myMmr)
            End Get
            Set(ByVal Value As Boolean)
                myMmr = CStr(Value)
            End Set
        End Property

        ''' <summary>Gets or sets the Jbig setting as a Boolean</summary>
        <XmlIgnore()> _
        Public Property IsJbig() As Boolean
            Get
                Return CBool(myJbig)
            End Get
            Set(ByVal Value As Boolean)
                myJbig = CStr(Value)
            End Set
        End Property

        ''' <summary>Gets or sets whether JPEG color compression is on</summary>
        <XmlIgnore()> _
        Public Property IsJpegColor() As Boolean
            Get
                ' An empty or Nothing value is replaced by "Off" when read. Reading this property
                ' can therefore change JpegColor and the result of a later Equals.
                If myJpegColor = Nothing OrElse myJpegColor.Length = 0 Then
                    myJpegColor = COMMON_OFF
                End If
                ' Only the exact string "On" counts as on; "on" reads as False.
                Return myJpegColor.Equals(COMMON_ON)
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myJpegColor = COMMON_ON
                Else
                    myJpegColor = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>Gets or sets whether JPEG gray compression is on</summary>
        <XmlIgnore()> _
        Public Property IsJpegGray() As Boolean
            Get
                ' Same read-time rewrite as IsJpegColor: an empty JpegGray becomes "Off".
                If myJpegGray = Nothing OrElse myJpegGray.Length = 0 Then
                    myJpegGray = COMMON_OFF
                End If
                Return myJpegGray.Equals(COMMON_ON)
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myJpegGray = COMMON_ON
                Else
                    myJpegGray = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
