' Stores a storage type as a raw string, which XmlSerializer writes as a Type element under the
' type name Ssd. The string is converted to an enumeration each time GetSsdType is called, so
' whatever text was stored is kept unchanged. Copy and Equals work only on that one string.
Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' SSDƒNƒ‰ƒX
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Ssd")> _
    Public Class CSsd
        ''' <summary>
        ''' Starts as "" so that Equals and GetSsdType can read the field without first checking for
        ''' Nothing.
        ''' </summary>
        Private m_SsdType As String = ""
        <System.Xml.Serialization.XmlElement(ElementName:="Type")> _
        Public Property SsdType() As String
            Get
                Return Me.m_SsdType
            End Get
            Set(ByVal value As String)
                Me.m_SsdType = value
            End Set
        End Property

        ''' <summary>
        ''' •KŽ¸w’á”»’è—p—ñ‹“^
        ''' </summary>
        Public Enum SsdTypeEnum As Integer
            ''' <summary>
            ''' The values are implicit: Ssd512M = 0, Ssd1G = 1 and SsdNothing = 2. Reordering the
            ''' members changes them.
            ''' </summary>
            Ssd512M
            Ssd1G
            [SsdNothing]
        End Enum

        ''' <summary>
        ''' New ßèqƒƒ\ƒbƒhB
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy ƒCƒ“ƒXƒ^ƒ“ƒXƒRƒs[ƒ[ƒ‚ƒX‚Ì“ü–aƒƒ\ƒbƒhB
        ''' </summary>
        ''' <returns>•Ô‹pƒCƒ“ƒXƒ^ƒ“ƒX</returns>
        Public Function Copy() As CSsd
            Copy = New CSsd()
            With Copy
                .SsdType = SsdType
            End With
        End Function

        ''' <summary>
        '''  ”äŠrƒtƒ‰ƒO”ú•t`Œ»İƒCƒ“ƒXƒ^ƒ“ƒX‚Æ”äŠrƒŒƒL
        ''' </summary>
        ''' <param name="objInfo">”äŠrƒCƒ“ƒXƒ^ƒ“ƒX</param>
        ''' <returns>”äŠr“€“™”»•Ê</returns>
        Public Function Equals(ByVal objInfo As CSsd) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, so "1g" and "1G" differ. An
                ' objInfo of Nothing throws when .SsdType is read.
                If Me.SsdType.Equals(.SsdType) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' SSD‚Ì•t“®ó‘Ô‚ğŽæ“¾
        ''' </summary>
        ''' <returns>Ý’è’l</returns>
        ''' <remarks>–¢’èŒ`‚Æ•s–¼‚Í800Ý’è‚Æ‚·‚é</remarks>
        Public Function GetSsdType() As CSsd.SsdTypeEnum
            ' Select Case True tries each case from top to bottom and takes the first one that
            ' evaluates to True. For example, "1G" fails the empty test and the 512M test, then
            ' returns Ssd1G.
            Select Case True
                ' Both Nothing and "" end up here.
                Case [String].IsNullOrEmpty(Me.m_SsdType)
                    Return CSsd.SsdTypeEnum.SsdNothing
                ' The literal is the receiver, so this line cannot throw on the field's value. The
                ' match is exact, so "512m" or " 512M" falls through to SsdNothing.
                Case "512M".Equals(Me.m_SsdType)
                    Return CSsd.SsdTypeEnum.Ssd512M
                Case "1G".Equals(Me.m_SsdType)
                    Return CSsd.SsdTypeEnum.Ssd1G
                ' Any other value gives SsdNothing.
                Case Else
                    Return CSsd.SsdTypeEnum.SsdNothing
            End Select
        End Function
    End Class
End Namespace
