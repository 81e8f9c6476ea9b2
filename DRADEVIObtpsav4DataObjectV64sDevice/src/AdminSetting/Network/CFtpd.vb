' Holds the FTP server settings: a Boolean-text enable flag, a nested CFtpPrintPasswordChange
' object and two command-restriction fields. The XML form carries the text properties. IsEnable
' and IsPortCommandSecurity are excluded from XML and map text to Boolean: Enable uses
' "True"/"False", while PortCommandSecurity uses the Common_On/Common_Off constants. Copy and the
' typed Equals handle all four properties.
Option Explicit On 

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' FTP設定情報
    ''' </summary>
    <XmlType(TypeName:="Ftpd")> _
    Public Class CFtpd
        ''' <summary>
        ''' OFF
        ''' </summary>
        Public Const Common_Off As String = "Off"
        ''' <summary>
        ''' ON
        ''' </summary>
        Public Const Common_On As String = "On"
        ''' <summary>
        ''' PASV/EPSV禁止
        ''' </summary>
        Public Const Prohibition_Pasv_Epsv As String = "Pasv_Epsv"
        ''' <summary>
        ''' PORT/EPRT禁止
        ''' </summary>
        Public Const Prohibition_Port_Eprt As String = "Port_Eprt"

        ''' <summary>
        ''' 有効
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' FTPPRINTのパスワード仕様
        ''' </summary>
        Private myFtpPrintPasswordChange As New CFtpPrintPasswordChange
        ''' <summary>
        ''' フェッチ制限
        ''' </summary>
        Private myPortCommandSecurity As String = Common_Off
        ''' <summary>
        ''' CommandProhibition
        ''' </summary>
        Private myCommandProhibition As String = Common_Off

        '   Propertyの定義 
        ''' <summary>
        ''' 有効
        ''' </summary>
        Public Property Enable() As String
            Get
                ' Defaults to "False" and is read through CBool by IsEnable, not compared with
                ' Common_On.
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' FTPPRINTのパスワード仕様
        ''' </summary>
        Public Property FtpPrintPasswordChange() As CFtpPrintPasswordChange
            Get
                ' Returns the held object itself. Copy and Equals call into it, so it must not be
                ' Nothing.
                Return myFtpPrintPasswordChange
            End Get
            Set(ByVal value As CFtpPrintPasswordChange)
                myFtpPrintPasswordChange = value
            End Set
        End Property
        ''' <summary>
        ''' フェッチ制限
        ''' </summary>
        Public Property PortCommandSecurity() As String
            Get
                ' Expected values are Common_On or Common_Off, with Off as the default.
                ' IsPortCommandSecurity normalizes an empty value to Off.
                Return myPortCommandSecurity
            End Get
            Set(ByVal value As String)
                myPortCommandSecurity = value
            End Set
        End Property
        ''' <summary>
        ''' CommandProhibition
        ''' </summary>
        Public Property CommandProhibition() As String
            Get
                ' Defaults to Common_Off. Prohibition_Pasv_Epsv and Prohibition_Port_Eprt are the
                ' other expected values, but the setter stores any string.
                Return myCommandProhibition
            End Get
            Set(ByVal value As String)
                myCommandProhibition = value
            End Set
        End Property

        ''' <summary>
        ''' Overloadsコンストラクタ
        ''' </summary>
        Public Sub New()
            '有効
            myEnable = "False"
            'FtpPrintPassword
            myFtpPrintPasswordChange = New CFtpPrintPasswordChange
            'フェッチ制限
            myPortCommandSecurity = Common_Off
            'Ftp制限
            myCommandProhibition = Common_Off
        End Sub

        ''' <summary>
        ''' Copyメソッド
        ''' </summary>
        ''' <returns>CFtpdインスタンス</returns>
        Public Function Copy() As CFtpd
            Dim neworg As New CFtpd
            With neworg
                .Enable = Me.Enable
                ' The new instance receives CFtpPrintPasswordChange.Copy's result, not this
                ' instance's reference.
                .FtpPrintPasswordChange = Me.FtpPrintPasswordChange.Copy()
                .PortCommandSecurity = Me.PortCommandSecurity
                .CommandProhibition = Me.CommandProhibition
            End With
            Return neworg
        End Function

        ''' <summary>
        ''' Equalsメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CFtpd) As Boolean
            ' objInfo must not be Nothing. The first field whose text differs, compared
            ' case-sensitively, ends the comparison with False.
            With objInfo
                '有効
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                'FtpPrintPassword
                If Not Me.FtpPrintPasswordChange.Equals(.FtpPrintPasswordChange) Then
                    Return False
                End If
                'フェッチ制限
                If Not Me.PortCommandSecurity.Equals(.PortCommandSecurity) Then
                    Return False
                End If
                'Ftp制限
                If Not Me.CommandProhibition.Equals(.CommandProhibition) Then
                    Return False
                End If
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' "True"/"False" in any case, or numeric text, converts. Other text such as "On"
                ' throws InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", so the Enable text stays Boolean-shaped after
                ' this setter runs.
                Me.myEnable = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPortCommandSecurity() As Boolean
            Get
                ' This getter writes to the field. Nothing or "" becomes "Off", which can change
                ' the result of a later Equals.
                If String.IsNullOrEmpty(Me.myPortCommandSecurity) = True Then
                    Me.myPortCommandSecurity = Common_Off
                End If
                ' Only the exact text "On" returns True. "on" or "True" return False.
                If Me.myPortCommandSecurity.Equals(Common_On) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    ' This setter only ever writes Common_On or Common_Off, never the Prohibition_
                    ' values.
                    Me.myPortCommandSecurity = Common_On
                Else
                    Me.myPortCommandSecurity = Common_Off
                End If
            End Set
        End Property

    End Class

End Namespace
