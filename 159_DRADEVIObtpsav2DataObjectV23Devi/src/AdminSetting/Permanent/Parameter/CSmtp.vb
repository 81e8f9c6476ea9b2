' Holds an address, a port and a timeout as plain strings for serialization. The constructor sets
' all three to empty text, Copy duplicates them into a new instance, and Equals compares them in
' order. No value is parsed, so the port and timeout hold whatever text was assigned to them.
Option Explicit On 

Namespace AdminSetting.Permanent.Parameter

    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CSmtp                                                                    *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*                                                                               *
    '*  2018.02.08  UI全面リニューアル(WCF)                                          *
    '*                                                                               *
    '*********************************************************************************
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSmtp

#Region "Bindingプロパティ 対応"
#Region "変数"
        ''' <summary>
        ''' myAddress
        ''' </summary>
        Private myAddress As String
        ''' <summary>
        ''' myPort
        ''' </summary>
        Private myPort As String
        ''' <summary>
        ''' myTimeout
        ''' </summary>
        Private myTimeout As String
#End Region

#Region "プロパティ"
        ''' <summary>Address</summary>
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property
        ''' <summary>Port</summary>
        Public Property Port() As String
            Get
                Return myPort
            End Get
            Set(ByVal Value As String)
                myPort = Value
            End Set
        End Property
        ''' <summary>Timeout</summary>
        Public Property Timeout() As String
            Get
                Return myTimeout
            End Get
            Set(ByVal Value As String)
                myTimeout = Value
            End Set
        End Property
#End Region
#End Region

#Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals call String.Equals on every field of a
            ' new instance.
            myAddress = ""
            myPort = ""
            myTimeout = ""
        End Sub
        ''' <summary>
        ''' Returns a new CSmtp holding the same three strings, so reassigning a property on one
        ''' instance does not change the other.
        ''' </summary>
        Public Function Copy() As CSmtp
            Dim objCSmtp As New CSmtp

            With objCSmtp
                .Address = Me.Address
                .Port = Me.Port
                .Timeout = Me.Timeout
            End With

            Return objCSmtp
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">CSmtpクラス</param>
        ''' <returns>True:等価 False:等価でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSmtp) As Boolean
            ' objInfo and Me's three properties must not be Nothing. Each check is ordinal and
            ' returns at the first field that differs.
            With objInfo
                If Me.Address.Equals(.Address) = False Then
                    Return False
                End If
                ' The port is compared as text, so "25" against "025" returns False.
                If Me.Port.Equals(.Port) = False Then
                    Return False
                End If
                ' The timeout is also compared as text, so "60" and "60 " are unequal.
                If Me.Timeout.Equals(.Timeout) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
