' Keeps the SMTP address, port and timeout as strings, each starting as "", so XmlSerializer can
' write them under the parameter namespace. Copy builds a new instance field by field. Equals
' compares the same three fields in that order and stops at the first difference.
Imports Microsoft.VisualBasic
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
'SMTP
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
Public Class CSmtp
        Private myAddress As String = ""
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property

        Private myPort As String = ""
        Public Property Port() As String
            Get
                Return myPort
            End Get
            Set(ByVal Value As String)
                myPort = Value
            End Set
        End Property

        Private myTimeout As String = ""
        Public Property Timeout() As String
            Get
                Return myTimeout
            End Get
            Set(ByVal Value As String)
                myTimeout = Value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

#Region "複写処理"
        ''' <summary>
        ''' 複写処理
        ''' </summary>
        ''' <returns>複写された自身のクローン</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSmtp
            ' Assigning the strings is enough for an independent copy because String is immutable.
            Dim tmp As CSmtp = New CSmtp()
            With tmp
                .Address = Me.Address
                .Port = Me.Port
                .Timeout = Me.Timeout
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容一致 False:内容不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSmtp) As Boolean
            ' Unlike the collection Equals methods, this one has no Nothing test, so a Nothing
            ' argument raises NullReferenceException at the first member read.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so ports "25" and " 25", or
                ' addresses that differ only in case, count as different.
                If (Not (Me.Address).Equals(.Address)) Then Return False
                If (Not (Me.Port).Equals(.Port)) Then Return False
                If (Not (Me.Timeout).Equals(.Timeout)) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
