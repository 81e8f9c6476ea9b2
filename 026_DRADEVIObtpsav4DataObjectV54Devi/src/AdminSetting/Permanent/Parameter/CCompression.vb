' Holds six compression options as strings, with XmlIgnore'd Boolean views. Mh, Mr, Mmr and Jbig
' store "True"/"False" text converted by CType. JpegColor and JpegGray store the "On"/"Off"
' constants and are compared exactly. Copy and Equals walk the six strings in the same order, and
' Equals stops at the first mismatch.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
#Region " CCompression Class "

    ''' -----------------------------------------------------------------------------
    ''' Compression
    ''' -----------------------------------------------------------------------------
    Public Class CCompression

#Region " Const Area "

        ''' ----------------------------------------------------------------------
        '''  Const Area
        ''' ----------------------------------------------------------------------
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' Only JpegColor and JpegGray use this On/Off pair; the other four options use Boolean
        ''' text.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region " Properties "

        ''' ----------------------------------------------------------------------
        '''  Property
        ''' ----------------------------------------------------------------------
        Private myMh As String = "True"
        ''' <summary>
        ''' Mh starts as "True" while Mr, Mmr and Jbig start as "False", so a new instance has
        ''' exactly one of these four on. Nothing here keeps that true after later changes.
        ''' </summary>
        Public Property Mh() As String
            Get
                Return myMh
            End Get
            Set(ByVal value As String)
                myMh = value
            End Set
        End Property

        Private myMr As String = "False"
        Public Property Mr() As String
            Get
                Return myMr
            End Get
            Set(ByVal value As String)
                myMr = value
            End Set
        End Property

        Private myMmr As String = "False"
        Public Property Mmr() As String
            Get
                Return myMmr
            End Get
            Set(ByVal value As String)
                myMmr = value
            End Set
        End Property

        Private myJbig As String = "False"
        Public Property Jbig() As String
            Get
                Return myJbig
            End Get
            Set(ByVal value As String)
                myJbig = value
            End Set
        End Property

        ''' <summary>
        ''' JpegColor and JpegGray start at "Off". Their Is... getters treat empty or Nothing the
        ''' same way and write "Off" back.
        ''' </summary>
        Private myJpegColor As String = COMMON_OFF
        Public Property JpegColor() As String
            Get
                Return myJpegColor
            End Get
            Set(ByVal value As String)
                myJpegColor = value
            End Set
        End Property

        Private myJpegGray As String = COMMON_OFF
        Public Property JpegGray() As String
            Get
                Return myJpegGray
            End Get
            Set(ByVal value As String)
                myJpegGray = value
            End Set
        End Property

#End Region

#Region " Constractor "

        ''' ----------------------------------------------------------------------
        '''  Constractor
        ''' ----------------------------------------------------------------------
        Public Sub New()
        End Sub

#End Region

#Region " Method "

        ''' ----------------------------------------------------------------------
        '''  Method
        ''' ----------------------------------------------------------------------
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

        ''' <summary>
        ''' Ordinal, case-sensitive comparison, so "True" and "true" differ here even though IsMh
        ''' reads both as True. objInfo, and this instance's strings, must not be Nothing, or the
        ''' call throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCompression) As Boolean

            With objInfo

                If (Not Mh.Equals(.Mh)) Then
                    Return False
                End If

                If (Not Mr.Equals(.Mr)) Then
                    Return False
                End If

                If (Not Mmr.Equals(.Mmr)) Then
                    Return False
                End If

                If (Not Jbig.Equals(.Jbig)) Then
                    Return False
                End If

                If (Not JpegColor.Equals(.JpegColor)) Then
                    Return False
                End If

                If (Not JpegGray.Equals(.JpegGray)) Then
                    Return False
                End If

            End With

            Return True

        End Function

#End Region

#Region " Serialize Properties "

        ''' <summary>
        ''' CType is VB's string-to-Boolean conversion. "True" or "False" in any case converts,
        ''' while empty text, or text that is neither a Boolean word nor a number, makes the getter
        ''' throw InvalidCastException. The setter writes "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMh() As Boolean
            Get
                Return CType(myMh, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myMh = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsMh; IsMmr and IsJbig below follow it too, and none of them stops
        ''' several options being True together.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMr() As Boolean
            Get
                Return CType(myMr, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myMr = CType(value, String)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMmr() As Boolean
            Get
                Return CType(myMmr, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myMmr = CType(value, String)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsJbig() As Boolean
            Get
                Return CType(myJbig, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myJbig = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' VB's = treats Nothing and "" alike, so the first test already covers both cases. Either
        ''' way the getter writes "Off" into the field, which changes what JpegColor returns and
        ''' what Equals compares. Only an exact "On" returns True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsJpegColor() As Boolean
            Get
                If Me.myJpegColor = Nothing OrElse Me.myJpegColor.Length = 0 Then
                    Me.myJpegColor = COMMON_OFF
                End If

                If Me.myJpegColor.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two constants, so values set here compare equal to
                ' ones assigned "On" or "Off" directly.
                If (value) Then
                    Me.myJpegColor = COMMON_ON
                Else
                    Me.myJpegColor = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same normalise-then-compare pattern as IsJpegColor, applied to JpegGray.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsJpegGray() As Boolean
            Get
                If Me.myJpegGray = Nothing OrElse Me.myJpegGray.Length = 0 Then
                    Me.myJpegGray = COMMON_OFF
                End If

                If Me.myJpegGray.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    Me.myJpegGray = COMMON_ON
                Else
                    Me.myJpegGray = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class
#End Region
End Namespace
