Namespace ABU.Data.Info.Parameter

    ''' <summary>
    ''' Basic send settings of an entry: fax line and internet-fax capability.
    ''' </summary>
    Public Class CSendBasicMode
        Public Property Fax As New CFaxMode
        Public Property Ifax As New CIfax
    End Class

    ''' <summary>
    ''' Fax settings; International, Ecm and V34 hold "True" or "False", CommunicationLine holds
    ''' None, Line1 or Line2 (Common.Const.V1.CAbbr).
    ''' </summary>
    Public Class CFaxMode
        Public Property CommunicationLine As String = ""
        Public Property International As String = ""
        Public Property Ecm As String = ""
        Public Property V34 As String = ""
        Public Property FaxCapability As String = ""
    End Class

    ''' <summary>Internet-fax capability of the destination.</summary>
    Public Class CIfax
        Public Property IfaxCapability As String = ""
        Public Property ResolutionCapability As New CResolutionCapability
        Public Property PaperCapability As New CPaperCapability
        Public Property Compression As New CCompression
    End Class

    Public Class CResolutionCapability
        Public Property Resol200_100 As String = ""
        Public Property Resol200_200 As String = ""
        Public Property Resol300_300 As String = ""
        Public Property Resol400_400 As String = ""
        Public Property Resol600_600 As String = ""
    End Class

    Public Class CPaperCapability
        Public Property FaxOriginalWidthA4 As String = ""
        Public Property FaxOriginalWidthB4 As String = ""
        Public Property FaxOriginalWidthA3 As String = ""
    End Class

    Public Class CCompression
        Public Property Mh As String = ""
        Public Property Mr As String = ""
        Public Property Mmr As String = ""
        Public Property Jbig As String = ""
    End Class

End Namespace
