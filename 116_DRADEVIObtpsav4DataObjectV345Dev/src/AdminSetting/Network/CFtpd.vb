' Holds the FTP server on/off setting as a string so it round-trips through XmlSerializer under
' the type name Ftpd, with a Boolean view kept out of the XML. The one string field is the only
' store: Enable reads and writes it directly, while IsEnable converts on each access, so both
' views always agree. Copy and the typed Equals let callers snapshot the setting and later compare
' against it.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' FTP server setting
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Ftpd")> _
    Public Class CFtpd

        '変数定義
        Private myEnable As String = "False"

#Region " Properties "
        ''' <summary>FTP Server</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

#End Region

#Region " Methods "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CFtpd
            ' The clone shares the string reference, which cannot leak edits because .NET strings
            ' are immutable.
            Dim content As New CFtpd
            With content
                'パラメータ
                .Enable = Enable
            End With
            Return content
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFtpd) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison: "False" and "false" count as different.
                If Enable.Equals(.Enable) = False Then Return False
            End With
            Return True
        End Function


#End Region

#Region " Obsolete Property "

        ''' <summary>
        '''  FTP Server
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Property IsEnable() As Boolean
            Get
                ' CBool throws InvalidCastException when the stored text is neither Boolean text
                ' nor a number, for example "On".
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

#End Region

    End Class

End Namespace
