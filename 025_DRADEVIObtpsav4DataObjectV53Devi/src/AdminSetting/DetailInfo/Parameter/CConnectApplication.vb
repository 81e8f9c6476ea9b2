' Stores two sharing settings, one for the My Panel connection and one for MySpool, as text
' serialized under the XML type name ConnectApplication. Each has an XmlIgnore Boolean property
' over the same field. The getters read "On" in any case as True and everything else, including ""
' and Nothing, as False; the setters write "On" or "Off". Both fields start as "", so a fresh
' instance reads False yet is not equal to one whose settings were set to False, because Equals
' compares the stored text.
Option Strict On
Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' アプリケーションの共有
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ConnectApplication")> _
    Public Class CConnectApplication

#Region "定数"
        ''' <summary>
        ''' Matched without regard to case by the getters; written in these exact casings by the
        ''' setters.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region
#Region "変数"

        ''' <summary>
        ''' Each field backs both a text property and a Boolean property; writing through either one
        ''' changes the other.
        ''' </summary>
        Private myMyPanelConnect As String
        Private myMySpoolConnect As String

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' My Panelとの接続で共有する機能 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>2011/06/10</remarks>
        Public Property MyPanelConnect() As String
            Get
                Return Me.myMyPanelConnect
            End Get
            Set(ByVal value As String)
                Me.myMyPanelConnect = value
            End Set
        End Property
        ''' <summary>
        ''' My Storageとの接続で共有する機能
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>2011/06/10</remarks>
        Public Property MySpoolConnect() As String
            Get
                Return Me.myMySpoolConnect
            End Get
            Set(ByVal value As String)
                Me.myMySpoolConnect = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks>2011/06/10</remarks>
        Public Sub New()

            ' Empty, not "Off": the Boolean getters read this as False, and Equals can still call
            ' String.Equals on it.
            Me.myMyPanelConnect = ""
            Me.myMySpoolConnect = ""

        End Sub

#End Region

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>ディープコピーされたオブジェクト</returns>
        ''' <remarks>2011/06/10</remarks>
        Public Function Copy() As CConnectApplication

            Dim cloneInstance As New CConnectApplication

            With cloneInstance

                ' Both fields are strings, so these two assignments complete the copy.
                .MyPanelConnect = Me.MyPanelConnect
                .MySpoolConnect = Me.MySpoolConnect

            End With

            Return cloneInstance

        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks>2011/06/10</remarks>
        Public Function Equals(ByVal objInfo As CConnectApplication) As Boolean

            With objInfo
                ' Exact, case-sensitive text comparison, so "On" and "on" differ here although
                ' both read True. objInfo must not be Nothing.
                If Not Me.MyPanelConnect.Equals(.MyPanelConnect) Then Return False
                If Not Me.MySpoolConnect.Equals(.MySpoolConnect) Then Return False
            End With

            Return True

        End Function

        ''' <summary>
        ''' My Panelとの接続で共有する機能を有効/無効にする 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>2011/06/10</remarks>
        <XmlIgnore()> _
        Public Property IsMyPanelConnect() As Boolean
            Get
                ' The early return keeps ToUpper from being called on Nothing.
                If Me.myMyPanelConnect Is Nothing OrElse Me.myMyPanelConnect.Length = 0 Then Return False
                ' Upper-casing both sides accepts "on", "ON" and "On" alike.
                If Me.myMyPanelConnect.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes the canonical casing, so Equals then sees exactly "On"
                ' or "Off".
                If value Then
                    Me.myMyPanelConnect = COMMON_ON
                Else
                    Me.myMyPanelConnect = COMMON_OFF
                End If

            End Set
        End Property

        ''' <summary>
        ''' My Storageとの接続で共有する機能を有効/無効にする 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>2011/06/10</remarks>
        <XmlIgnore()> _
        Public Property IsMySpoolConnect() As Boolean
            Get
                ' Same rule as IsMyPanelConnect: Nothing or empty reads False, and "On" in any
                ' case reads True.
                If Me.myMySpoolConnect Is Nothing OrElse Me.myMySpoolConnect.Length = 0 Then Return False
                If Me.myMySpoolConnect.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off"; the "" from the constructor is never produced here.
                If value Then
                    Me.myMySpoolConnect = COMMON_ON
                Else
                    Me.myMySpoolConnect = COMMON_OFF
                End If
            End Set
        End Property


    End Class

End Namespace
