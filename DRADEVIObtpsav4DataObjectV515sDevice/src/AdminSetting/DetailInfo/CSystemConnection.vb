' Holds two On/Off connection settings as raw text plus a nested CConnectApplication. It also
' offers Boolean views over that text, a deep Copy and a field-by-field Equals. The Boolean views
' are marked XmlIgnore, so XmlSerializer writes and reads only the text properties and the nested
' object, and both views work on the same private fields. The constructor starts both strings as
' empty text and creates a fresh CConnectApplication, so Copy and Equals can be called on a new
' object without null checks.
Namespace AdminSetting.DetailInfo
    Public Class CSystemConnection

#Region "constant"

        ''' <summary>
        ''' Only this exact text, with this casing, makes IsPrefixSuffix and IsMobilePrint read
        ''' True.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

#End Region

#Region "const"

#End Region

#Region "private members"

        Private myPrefixSuffix As String ' Prefix/Suffix
        Private myMobilePrint As String ' MobilePrint
        Private myConnectApplication As Parameter.CConnectApplication ' ConnectApplication

#End Region

#Region "property"

        Public Property PrefixSuffix() As String
            Get
                Return myPrefixSuffix
            End Get
            Set(ByVal value As String)
                myPrefixSuffix = value
            End Set
        End Property

        Public Property MobilePrint() As String
            Get
                Return myMobilePrint
            End Get
            Set(ByVal value As String)
                myMobilePrint = value
            End Set
        End Property

        Public Property ConnectApplication() As Parameter.CConnectApplication
            Get
                Return myConnectApplication
            End Get
            Set(ByVal value As Parameter.CConnectApplication)
                myConnectApplication = value
            End Set
        End Property


        <Xml.Serialization.XmlIgnore()> _
        Property IsPrefixSuffix() As Boolean
            Get
                ' Empty text or Nothing reads as False, so a fresh object reports False before any
                ' value is set. The comparison below is case-sensitive, so "ON" or "on" also reads
                ' False.
                If myPrefixSuffix Is Nothing OrElse myPrefixSuffix.Length = 0 Then
                    Return False
                ElseIf myPrefixSuffix.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting False stores "Off" rather than empty text. Both read False, yet Equals
                ' treats a fresh object holding "" and one set to False holding "Off" as
                ' different.
                If value Then
                    myPrefixSuffix = COMMON_ON
                Else
                    myPrefixSuffix = COMMON_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Property IsMobilePrint() As Boolean
            Get
                If myMobilePrint Is Nothing OrElse myMobilePrint.Length = 0 Then
                    Return False
                ElseIf myMobilePrint.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myMobilePrint = COMMON_ON
                Else
                    myMobilePrint = COMMON_OFF
                End If
            End Set
        End Property

#End Region

#Region "constructor"

        Public Sub New()
            PrefixSuffix = ""
            MobilePrint = ""
            ConnectApplication = New Parameter.CConnectApplication
        End Sub

#End Region

#Region "method"

        Public Function Copy() As CSystemConnection
            Dim objState As New CSystemConnection
            With objState
                .PrefixSuffix = Me.PrefixSuffix
                .MobilePrint = Me.MobilePrint
                ' The nested object is cloned through its own Copy, so the copy gets a separate
                ' CConnectApplication. ConnectApplication must be non-null here.
                .ConnectApplication = Me.ConnectApplication.Copy
            End With
            Return objState
        End Function

        ''' <summary>
        ''' Compares with ordinal, case-sensitive String.Equals and returns at the first difference.
        ''' objInfo, and every compared member on Me, must be non-null, or a NullReferenceException
        ''' is raised.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSystemConnection) As Boolean
            With objInfo
                If Not Me.PrefixSuffix.Equals(.PrefixSuffix) Then
                    Return False
                End If
                If Not Me.MobilePrint.Equals(.MobilePrint) Then
                    Return False
                End If
                If Not Me.ConnectApplication.Equals(.ConnectApplication) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region


    End Class
End Namespace
