' Holds a single Active Directory domain name as text, with field-by-field Copy and Equals.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth.Parameter
    ''' <summary>
    ''' 追加 データオブジェクト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.UserAuth.Parameter")> _
    Public Class CActiveDirectoryInfo
#Region " Member Variable "
        Private myActiveDirectoryDomain As String
#End Region

#Region " Property "
        Public Property ActiveDirectoryDomain() As String
            Get
                Return Me.myActiveDirectoryDomain
            End Get

            Set(ByVal Value As String)
                Me.myActiveDirectoryDomain = Value
            End Set
        End Property


#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Starts as an empty string so Equals can call into it without a Nothing check.
            Me.myActiveDirectoryDomain = ""
        End Sub
#End Region

#Region " equals "
        ''' <summary>
        ''' Ordinal, case-sensitive comparison; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
            With objInfo
                If Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region " Copy "
        Public Function Copy() As CActiveDirectoryInfo
            Dim objInfo As New CActiveDirectoryInfo
            With objInfo
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
            End With
            Return objInfo
        End Function
#End Region
    End Class

End Namespace
