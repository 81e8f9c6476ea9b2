' Holds the settings for one entry (host, size, quality, encoding, SMTP port, SMTP user ID and
' password, and colour mode) as strings, with defaults set at construction, an ordinal Equals and
' two copy routes. The Imports supplies XmlIgnore, which keeps the two Boolean colour views out of
' XML serialization so only the ColorAbility string is stored. IsColor and IsBlack both read and
' write that one field.
Imports System.Xml.Serialization

Namespace ABU.Data.Info.Parameter
#Region "[ CLanFax ] ---------------------"
    Public Class CLanFax
        Public IP_HostName As String
        Public TxSize As String
        Public TxQuality As String
        Public EnCoding As String
        Public PortNumber As String
        Public SMTPUserID As String
        Public SMTPPassword As String
        Public ColorAbility As String

        Sub New()
            SetDefault()
        End Sub

        Public Sub SetDefault()
            Me.IP_HostName = ""
            Me.TxSize = "A4"
            Me.TxQuality = "600dpi"
            Me.EnCoding = "MH"
            ' The port is kept as a string, so the integer 25 becomes "25"; Equals compares it as
            ' text, so "25" and "025" differ.
            Me.PortNumber = 25.ToString()
            Me.SMTPUserID = String.Empty
            Me.SMTPPassword = String.Empty
            ' ColorAbility starts at "Black and White", so a new instance reads IsBlack True and
            ' IsColor False.
            Me.ColorAbility = "Black and White"
        End Sub

        ''' <summary>
        ''' String.Equals is ordinal and case-sensitive, and it throws if a field on this instance
        ''' is Nothing, unlike the &lt;&gt; used elsewhere. ColorAbility is also compared, so entries
        ''' that differ only in colour mode are not equal.
        ''' </summary>
        Public Function Equals(ByVal oLanFax As CLanFax) As Boolean
            If Me.IP_HostName.Equals(oLanFax.IP_HostName) = False Then Return False
            If Me.TxSize.Equals(oLanFax.TxSize) = False Then Return False
            If Me.TxQuality.Equals(oLanFax.TxQuality) = False Then Return False
            If Me.EnCoding.Equals(oLanFax.EnCoding) = False Then Return False
            If Me.PortNumber.Equals(oLanFax.PortNumber) = False Then Return False
            If Me.SMTPUserID.Equals(oLanFax.SMTPUserID) = False Then Return False
            If Me.SMTPPassword.Equals(oLanFax.SMTPPassword) = False Then Return False
            If String.Equals(Me.ColorAbility, oLanFax.ColorAbility) = False Then Return False
            Return True
        End Function


        ''' <summary>
        ''' All eight fields are overwritten after the constructor's defaults, ColorAbility
        ''' included.
        ''' </summary>
        Public Function Copy() As CLanFax
            Dim oChildInfo As New CLanFax

            With oChildInfo
                .IP_HostName = Me.IP_HostName
                .TxSize = Me.TxSize
                .TxQuality = Me.TxQuality
                .EnCoding = Me.EnCoding
                .PortNumber = Me.PortNumber
                .SMTPUserID = Me.SMTPUserID
                .SMTPPassword = Me.SMTPPassword
                .ColorAbility = Me.ColorAbility

            End With

            Return oChildInfo
        End Function

        Public Function CopyToObject(ByRef oLanFax As CLanFax) As CLanFax
            With oLanFax
                .IP_HostName = Me.IP_HostName
                .TxSize = Me.TxSize
                .TxQuality = Me.TxQuality
                .EnCoding = Me.EnCoding
                .PortNumber = Me.PortNumber
                .SMTPUserID = Me.SMTPUserID
                .SMTPPassword = Me.SMTPPassword
                .ColorAbility = Me.ColorAbility

            End With

            Return oLanFax
        End Function


        ''' <summary>
        ''' Without XmlIgnore the serializer would also write these derived Booleans and, when
        ''' reading, run their setters, which rewrite ColorAbility.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsColor() As Boolean
            Get
                ' Calling Equals on the literal keeps this from throwing when ColorAbility is
                ' Nothing; it then returns False.
                Return "Color".Equals(ColorAbility)
            End Get
            Set(ByVal value As Boolean)
                ' Any True writes "Color" and any False writes "Black and White", so setting
                ' IsColor False is the same as setting IsBlack True.
                If value Then
                    ColorAbility = "Color"
                Else
                    ColorAbility = "Black and White"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsBlack() As Boolean
            Get
                ' If ColorAbility holds a value other than the two known strings, both IsColor and
                ' IsBlack read False.
                Return "Black and White".Equals(ColorAbility)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ColorAbility = "Black and White"
                Else
                    ColorAbility = "Color"
                End If
            End Set
        End Property
    End Class
#End Region
End Namespace
