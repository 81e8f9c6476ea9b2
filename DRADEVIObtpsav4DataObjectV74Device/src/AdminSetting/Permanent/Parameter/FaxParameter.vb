Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
#Region "Class CClientFuncSetting..."
    ''' <summary>
    ''' Class Client Function Setting
    ''' Describe setting value for client function
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CClientFuncSetting
#Region "Constant..."
        'V.90
        ''' <summary>
        ''' V.90 Setting 
        ''' I/F specification 10.11  change to "On"/"Off" from True/False.
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ENABLE_ON As String = "On"
        Public Const ENABLE_OFF As String = "Off"
        Public Const Enable_Unidentified As String = "Unidentified"
#End Region

#Region "member..."
        Private myEnable As String 'V.90 Setting  Enable or Disable
        Private myProtocol As String 'Protocol from v.90
        Private myConnectionTimeout As String
#End Region

#Region "Properties..."
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Protocol() As String
            Get
                Return myProtocol
            End Get
            Set(ByVal Value As String)
                myProtocol = Value
            End Set
        End Property
        Public Property ConnectionTimeout() As String
            Get
                Return myConnectionTimeout
            End Get
            Set(ByVal Value As String)
                myConnectionTimeout = Value
            End Set
        End Property

#End Region

#Region "Constructor..."
        ''' <summary>
        ''' constructor : set all member initial value = ""
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All three members start empty, so IsEnable reads False until Enable is assigned.
            Me.myEnable = ""
            Me.myProtocol = ""
            Me.myConnectionTimeout = ""
        End Sub
#End Region

#Region "Methods..."
        ''' <summary>
        ''' copy it self.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CClientFuncSetting
            Dim objInfo As New CClientFuncSetting
            With objInfo
                .Enable = Me.Enable
                .Protocol = Me.Protocol
                .ConnectionTimeout = Me.ConnectionTimeout
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' compare object has same value
        ''' </summary>
        ''' <param name="objInfo">current class's value to be compare one</param>
        ''' <returns>
        ''' True : Same value
        ''' False: not same
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CClientFuncSetting) As Boolean
            ' The comparison is exact and ordinal. It throws NullReferenceException if objInfo is
            ' Nothing or if a member of this instance was set to Nothing.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.Protocol.Equals(.Protocol)) Then Return False
                If Not (Me.ConnectionTimeout.Equals(.ConnectionTimeout)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Check if the V.90 Setting Enable property has ENABLE_ON
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only an exact ENABLE_ON reads as True. "", ENABLE_OFF and Enable_Unidentified
                ' all read as False. Unlike the other On/Off flags in these classes, this getter
                ' leaves an empty value untouched.
                If Me.myEnable = ENABLE_ON Then Return True
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' The setter only ever writes On or Off. Enable_Unidentified can reach the field
                ' only through the Enable property.
                If Value Then
                    Me.myEnable = ENABLE_ON
                Else
                    Me.myEnable = ENABLE_OFF
                End If
            End Set
        End Property
#End Region

    End Class
#End Region

    ''' <summary>
    ''' Closed reception settings. CloseOn and Password are plain text with no typed accessor. Both
    ''' start empty so that Copy and Equals work on a fresh instance.
    ''' </summary>
    Public Class CCloseReceive

#Region "member..."
        Private myCloseOn As String
        Private myPassword As String
#End Region

#Region "Properties..."
        Public Property CloseOn() As String
            Get
                Return myCloseOn
            End Get
            Set(ByVal Value As String)
                myCloseOn = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

#End Region

#Region "Constructor..."

        Public Sub New()
            Me.myCloseOn = ""
            Me.myPassword = ""
        End Sub

#End Region

#Region "Methods..."
        ''' <summary>
        ''' Close Receive
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCloseReceive
            Dim objInfo As New CCloseReceive
            With objInfo
                .CloseOn = Me.CloseOn
                .Password = Me.Password
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' get same or not
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCloseReceive) As Boolean
            With objInfo
                ' Password takes part in equality, so two settings that differ only in password
                ' are not equal.
                If Not (Me.CloseOn.Equals(.CloseOn)) Then Return False
                If Not (Me.Password.Equals(.Password)) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' class for compression.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCompression
#Region "Constant"
        ''' <summary>
        ''' COMMON 
        ''' I/F specification 10.11  change to "On"/"Off" from True/False.
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"


#End Region

#Region "member..."
        Private myMh As String
        Private myMr As String
        Private myMmr As String
        Private myJbig As String
        Private myJpegColor As String
        Private myJpegGray As String
#End Region

#Region "Properties..."

        Public Property Mh() As String
            Get
                Return myMh
            End Get
            Set(ByVal Value As String)
                myMh = Value
            End Set
        End Property

        Public Property Mr() As String
            Get
                Return myMr
            End Get
            Set(ByVal Value As String)
                myMr = Value
            End Set
        End Property

        Public Property Mmr() As String
            Get
                Return myMmr
            End Get
            Set(ByVal Value As String)
                myMmr = Value
            End Set
        End Property

        Public Property Jbig() As String
            Get
                Return myJbig
            End Get
            Set(ByVal Value As String)
                myJbig = Value
            End Set
        End Property

        Public Property JpegColor() As String
            Get
                Return myJpegColor
            End Get
            Set(ByVal Value As String)
                myJpegColor = Value
            End Set
        End Property

        Public Property JpegGray() As String
            Get
                Return myJpegGray
            End Get
            Set(ByVal Value As String)
                myJpegGray = Value
            End Set
        End Property

#End Region

#Region "Constructor..."

        ''' <summary>
        ''' Mh, Mr, Mmr and Jbig hold "True"/"False" and are read with CBool. JpegColor and JpegGray
        ''' hold On/Off. Only Mh starts enabled.
        ''' </summary>
        Public Sub New()
            myMh = "True"
            myMr = "False"
            myMmr = "False"
            myJbig = "False"
            myJpegColor = COMMON_OFF
            myJpegGray = COMMON_OFF
        End Sub

#End Region

#Region "Methods..."

        ''' <summary>
        ''' copy it self.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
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
        ''' compare to me. they has same value or not it.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCompression) As Boolean
            ' The comparison is exact, so "True" and "true" differ. It throws
            ' NullReferenceException if objInfo is Nothing or if one of this instance's strings
            ' was set to Nothing.
            With objInfo
                If Not (Me.Mh.Equals(.Mh)) Then Return False
                If Not (Me.Mr.Equals(.Mr)) Then Return False
                If Not (Me.Mmr.Equals(.Mmr)) Then Return False
                If Not (Me.Jbig.Equals(.Jbig)) Then Return False
                If Not (Me.JpegColor.Equals(.JpegColor)) Then Return False
                If Not (Me.JpegGray.Equals(.JpegGray)) Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMh() As Boolean
            Get
                ' There is no empty fallback here. CBool throws InvalidCastException for "" or
                ' "On", so these four fields must hold Boolean text.
                Return CBool(Me.myMh)
            End Get
            Set(ByVal Value As Boolean)
                Me.myMh = CStr(Value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMr() As Boolean
            Get
                Return CBool(Me.myMr)
            End Get
            Set(ByVal Value As Boolean)
                Me.myMr = CStr(Value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMmr() As Boolean
            Get
                Return CBool(Me.myMmr)
            End Get
            Set(ByVal Value As Boolean)
                Me.myMmr = CStr(Value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsJbig() As Boolean
            Get
                Return CBool(Me.myJbig)
            End Get
            Set(ByVal Value As Boolean)
                Me.myJbig = CStr(Value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsJpegColor() As Boolean
            Get
                ' In VB, comparing a String with = Nothing is also true for "". Either value is
                ' therefore stored as COMMON_OFF before the check, which means a read can change
                ' the stored value.
                If myJpegColor = Nothing OrElse myJpegColor.Length = 0 Then
                    myJpegColor = COMMON_OFF
                End If
                If myJpegColor.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myJpegColor = COMMON_ON
                Else
                    Me.myJpegColor = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsJpegGray() As Boolean
            Get
                If myJpegGray = Nothing OrElse myJpegGray.Length = 0 Then
                    myJpegGray = COMMON_OFF
                End If
                If myJpegGray.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myJpegGray = COMMON_ON
                Else
                    Me.myJpegGray = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class


End Namespace
