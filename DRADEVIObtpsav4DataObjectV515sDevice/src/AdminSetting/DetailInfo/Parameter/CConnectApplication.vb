' Holds two connection settings as raw text, with Boolean views over the same fields, serialised
' under the XML type name ConnectApplication. Only the text properties reach XML, because the
' Boolean views are XmlIgnore. The Boolean getters match "On" in any casing, while Equals compares
' the text exactly, so two objects can read alike through the views yet not be equal.
' CSystemConnection keeps one of these and calls its Copy and Equals from its own.
Namespace AdminSetting.DetailInfo.Parameter

    <Xml.Serialization.XmlType(TypeName:="ConnectApplication")> _
    Public Class CConnectApplication

#Region "constant"

        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

#End Region


#Region "const"

#End Region

#Region "private members"

        Private myMyPanelConnect As String ' ConnectApplication – MyPanelConnect
        Private myMySpoolConnect As String ' ConnectApplication – MySpoolConnect

#End Region

#Region "property"

        Public Property MyPanelConnect() As String
            Get
                Return myMyPanelConnect
            End Get
            Set(ByVal value As String)
                myMyPanelConnect = value
            End Set
        End Property

        Public Property MySpoolConnect() As String
            Get
                Return myMySpoolConnect
            End Get
            Set(ByVal value As String)
                myMySpoolConnect = value
            End Set
        End Property


        <Xml.Serialization.XmlIgnore()> _
        Property IsMyPanelConnect() As Boolean
            Get
                ' Upper-casing both sides makes the match case-insensitive: "on", "ON" and "On"
                ' all read True. Empty text, Nothing, or any other text such as "Off" or "Yes"
                ' reads False.
                If myMyPanelConnect Is Nothing OrElse myMyPanelConnect.Length = 0 Then
                    Return False
                ElseIf myMyPanelConnect.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writing always stores the canonical "On" or "Off", replacing whatever casing was
                ' loaded from XML.
                If value Then
                    myMyPanelConnect = COMMON_ON
                Else
                    myMyPanelConnect = COMMON_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Property IsMySpoolConnect() As Boolean
            Get
                If myMySpoolConnect Is Nothing OrElse myMySpoolConnect.Length = 0 Then
                    Return False
                ElseIf myMySpoolConnect.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myMySpoolConnect = COMMON_ON
                Else
                    myMySpoolConnect = COMMON_OFF
                End If
            End Set
        End Property

#End Region

#Region "constructor"

        Public Sub New()
            MyPanelConnect = ""
            MySpoolConnect = ""
        End Sub

#End Region

#Region "method"

        Public Function Copy() As CConnectApplication
            Dim objState As New CConnectApplication
            With objState
                .MyPanelConnect = Me.MyPanelConnect
                .MySpoolConnect = Me.MySpoolConnect
            End With
            Return objState
        End Function
        ''' <summary>
        ''' Uses ordinal String.Equals, so "on" and "On" differ here even though IsMyPanelConnect
        ''' reads True for both. objInfo must be non-null, and a Nothing field on Me raises
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CConnectApplication) As Boolean
            With objInfo
                If Not Me.MyPanelConnect.Equals(.MyPanelConnect) Then
                    Return False
                End If
                If Not Me.MySpoolConnect.Equals(.MySpoolConnect) Then
                    Return False

                End If
            End With
            Return True
        End Function

#End Region


    End Class
End Namespace
