' Stores on/off choices for six scan compression modes as strings for XML serialization, each with
' a Boolean Is property. MH, MR, MMR and JBIG hold Boolean text ("True"/"False") written by their
' Is setters and defaults. The two JPEG modes use the On and Off constants instead, and their Is
' getters turn Nothing or empty into Off. The constructor and SetDefault give the same defaults:
' MH on and the rest off. Copy duplicates all six strings, and Equals compares the first four
' ignoring letter case and the JPEG pair as stored.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' スキャン画質情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CCompression

#Region "Fields"
        ''' <summary>MH</summary>
        Private myMh As String
        ''' <summary>MR</summary>
        Private myMr As String
        ''' <summary>MMR</summary>
        Private myMmr As String
        ''' <summary>JBIG</summary>
        Private myJbig As String
        ''' <summary>JPEGカラー</summary>
        Private myJpegColor As String
        ''' <summary>JPEGグレー</summary>
        Private myJpegGray As String
#End Region

#Region "定数定義"
        ''' <summary>
        ''' These markers are used only by the JPEG color and gray fields; the other four flags hold
        ''' Boolean text instead.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Property"
        ''' <summary>
        ''' MH プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Mh() As String
            Get
                Return myMh
            End Get
            Set(ByVal Value As String)
                myMh = Value
            End Set
        End Property

        ''' <summary>
        ''' MR プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Mr() As String
            Get
                Return myMr
            End Get
            Set(ByVal Value As String)
                myMr = Value
            End Set
        End Property

        ''' <summary>
        ''' MMR プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Mmr() As String
            Get
                Return myMmr
            End Get
            Set(ByVal Value As String)
                myMmr = Value
            End Set
        End Property

        ''' <summary>
        ''' JBIG プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Jbig() As String
            Get
                Return myJbig
            End Get
            Set(ByVal Value As String)
                myJbig = Value
            End Set
        End Property

        ''' <summary>
        ''' JPEGカラー プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property JpegColor() As String
            Get
                Return myJpegColor
            End Get
            Set(ByVal Value As String)
                myJpegColor = Value
            End Set
        End Property

        ''' <summary>
        ''' JPEGグレー プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property JpegGray() As String
            Get
                Return myJpegGray
            End Get
            Set(ByVal Value As String)
                myJpegGray = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Boolean literals assigned to the String fields become "True" and "False", the form
            ' that the CType reads in IsMh, IsMr, IsMmr and IsJbig accept.
            myMh = True
            myMr = False
            myMmr = False
            myJbig = False
            myJpegColor = COMMON_OFF
            myJpegGray = COMMON_OFF

        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns>複製されたCCompressionオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCompression
            ' Goes through the public properties, so the raw strings are copied as they are,
            ' including Nothing or empty JPEG values that the Is getters would otherwise
            ' normalize.
            Dim Ret As New CCompression()
            With Ret
                .Mh = Me.Mh
                .Mr = Me.Mr
                .Mmr = Me.Mmr
                .Jbig = Me.Jbig
                .JpegColor = Me.JpegColor
                .JpegGray = Me.JpegGray
            End With
            Return Ret
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象のCCompressionオブジェクト</param>
        ''' <returns>True：一致、False：不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCompression) As Boolean
            ' objInfo must not be Nothing, and the four Boolean-text fields on both objects must
            ' be non-Nothing for ToUpper; a Nothing JpegColor or JpegGray on this object also
            ' throws.
            With objInfo

                ' Upper-casing first makes "true" and "True" count as equal.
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

                ' JPEG values are compared as stored with no case folding, so "on" and "Off" count
                ' as different even though IsJpegColor reads both as False.
                If Not Me.JpegColor.Equals(.JpegColor) Then
                    Return False
                End If

                If Not Me.JpegGray.Equals(.JpegGray) Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト（初期化）
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Same values as the constructor; keep the two in step when changing a default.
            myMh = True
            myMr = False
            myMmr = False
            myJbig = False
            myJpegColor = COMMON_OFF
            myJpegGray = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Boolean型 Mh用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMh() As Boolean
            Get
                ' Uses the VB string-to-Boolean conversion, so "True" or "False" read back as
                ' expected while text that is neither a Boolean nor a number throws.
                Return CType(Me.myMh, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as its text, "True" or "False".
                Me.myMh = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean型 Mr用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMr() As Boolean
            Get
                Return CType(Me.myMr, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myMr = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean型 Mmr用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMmr() As Boolean
            Get
                Return CType(Me.myMmr, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myMmr = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean型 Jbig用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsJbig() As Boolean
            Get
                Return CType(Me.myJbig, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myJbig = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean型 JpegColor用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsJpegColor() As Boolean
            Get
                ' Turns a Nothing or empty field into Off and writes it back, so reading this
                ' property can change the serialized value.
                If myJpegColor = Nothing OrElse myJpegColor.Length = 0 Then
                    myJpegColor = COMMON_OFF
                End If
                ' Only the exact text "On" gives True; "ON", "Yes" or "True" read as False.
                If myJpegColor.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Writes the On or Off constant, never Boolean text, keeping the JPEG fields in
                ' their own format.
                If Value Then
                    myJpegColor = COMMON_ON
                Else
                    myJpegColor = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean型 JpegGray用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsJpegGray() As Boolean
            Get
                ' Same normalization as IsJpegColor: a Nothing or empty field becomes Off and
                ' stays that way after the read.
                If myJpegGray = Nothing OrElse myJpegGray.Length = 0 Then
                    myJpegGray = COMMON_OFF
                End If
                ' Exactly "On" gives True and everything else gives False.
                If myJpegGray.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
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
