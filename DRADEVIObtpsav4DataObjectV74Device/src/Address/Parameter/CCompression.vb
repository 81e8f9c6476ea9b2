' Holds compression-method switches for an address parameter as XML-serializable text. Mh, Mr, Mmr
' and Jbig keep Boolean text such as "True", while JpegColor and JpegGray keep the On and Off
' constants. Each field has an Is property that converts it to Boolean and is excluded from XML.
' Copy duplicates every field, Equals compares field by field, and SetDefault restores the
' constructor's values.
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CCompression
        ''' <summary>
        ''' This field and the next three are written as "True" or "False" through implicit
        ''' conversion from Boolean. Their Is properties convert back and throw InvalidCastException
        ''' on text that is not a Boolean.
        ''' </summary>
        Private myMh As String
        Private myMr As String
        Private myMmr As String
        Private myJbig As String
        Private myJpegColor As String
        Private myJpegGray As String

        ''' <summary>
        ''' These values are used only by the two JPEG fields; the other four fields use Boolean
        ''' text instead.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Mh() As String
            Get
                Return myMh
            End Get
            Set(ByVal value As String)
                myMh = value
            End Set
        End Property

        Public Property Mr() As String
            Get
                Return myMr
            End Get
            Set(ByVal value As String)
                myMr = value
            End Set
        End Property

        Public Property Mmr() As String
            Get
                Return myMmr
            End Get
            Set(ByVal value As String)
                myMmr = value
            End Set
        End Property

        Public Property Jbig() As String
            Get
                Return myJbig
            End Get
            Set(ByVal value As String)
                myJbig = value
            End Set
        End Property

        Public Property JpegColor() As String
            Get
                Return myJpegColor
            End Get
            Set(ByVal value As String)
                myJpegColor = value
            End Set
        End Property

        Public Property JpegGray() As String
            Get
                Return myJpegGray
            End Get
            Set(ByVal value As String)
                myJpegGray = value
            End Set
        End Property

        Public Sub New()
            myMh = True
            myMr = False
            myMmr = False
            myJbig = False
            myJpegColor = COMMON_OFF
            myJpegGray = COMMON_OFF
        End Sub

        ''' <summary>
        ''' All fields are strings, so assigning them is enough for an independent copy.
        ''' </summary>
        Public Function Copy() As CCompression
            Dim objInfo As New CCompression
            With objInfo
                .Mh = Me.Mh
                .Mr = Me.Mr
                .Mmr = Me.Mmr
                .Jbig = Me.Jbig
                .JpegColor = Me.JpegColor
                .JpegGray = Me.JpegGray
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CCompression) As Boolean
            With objInfo
                ' The four Boolean-text fields compare ignoring case, so "true" equals "True". The
                ' JPEG fields below compare exact text, so "on" and "On" differ. A Nothing field
                ' on either side throws NullReferenceException.
                If Not Me.Mh.ToUpper.Equals(.Mh.ToUpper) Then
                    Return False
                End If
                If Not Me.Mr.ToUpper.Equals(.Mr.ToUpper) Then
                    Return False
                End If
                If Not Me.Mmr.ToUpper.Equals(.Mmr.ToUpper) Then
                    Return False
                End If
                If Not Me.Jbig.ToUpper.Equals(.Jbig.ToUpper) Then
                    Return False
                End If
                If Not Me.JpegColor.Equals(.JpegColor) Then
                    Return False
                End If
                If Not Me.JpegGray.Equals(.JpegGray) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myMh = True
            myMr = False
            myMmr = False
            myJbig = False
            myJpegColor = COMMON_OFF
            myJpegGray = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Reads the text through implicit Boolean conversion, and setting False stores "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMh() As Boolean
            Get
                Return myMh
            End Get
            Set(ByVal value As Boolean)
                myMh = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsMr() As Boolean
            Get
                Return myMr
            End Get
            Set(ByVal value As Boolean)
                myMr = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsMmr() As Boolean
            Get
                Return myMmr
            End Get
            Set(ByVal value As Boolean)
                myMmr = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsJbig() As Boolean
            Get
                Return myJbig
            End Get
            Set(ByVal value As Boolean)
                myJbig = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsJpegColor() As Boolean
            Get
                ' In VB a string compared to Nothing is also true for "", so both empty and
                ' missing values are rewritten to Off. The getter therefore changes the stored
                ' field.
                If (myJpegColor = Nothing OrElse myJpegColor.Length = 0) Then
                    myJpegColor = COMMON_OFF
                End If
                ' The test is case-sensitive: only exactly "On" gives True, so "on" or "True" read
                ' as False.
                If (myJpegColor.Equals(COMMON_ON)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Always writes one of the two constants, never Boolean text.
                If value = True Then
                    myJpegColor = COMMON_ON
                Else
                    myJpegColor = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsJpegGray() As Boolean
            Get
                ' Same normalization as IsJpegColor: empty or missing text becomes Off before the
                ' check.
                If (myJpegGray = Nothing OrElse myJpegGray.Length = 0) Then
                    myJpegGray = COMMON_OFF
                End If
                If (myJpegGray.Equals(COMMON_ON)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myJpegGray = COMMON_ON
                Else
                    myJpegGray = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
