Namespace ABU.[Default]

    ''' <summary>
    ''' Fills a first-version address book entry with the values a new entry has on the first
    ''' device of the collection. The edit flag is left as it is.
    ''' </summary>
    Public Class CAbbrDefault

        ''' <summary>Registration items: name, search key, send mode.</summary>
        Public Shared Sub AbbrHeadDefaultSetting(ByVal objAbbr As Data.Info.Abbr, ByVal objDeviceCollection As Device.SendDeviceCollection)
            With objAbbr
                .Entry = False
                .Name = ""
                .SearchKey = "Other"
                .WellUse = "False"
                .SendMode = "Email"
            End With
        End Sub

        ''' <summary>Destination and send items.</summary>
        Public Shared Sub AbbrDetailDefaultSetting(ByVal objAbbr As Data.Info.Abbr, ByVal objDeviceCollection As Device.SendDeviceCollection)
            With objAbbr
                .AddressInfo = New Data.Info.Parameter.CAddressInfo
                .EmailInfo = New Data.Info.Parameter.CEmailSendMode
                .SendBasic = CSendBasicDefault.Create(objDeviceCollection)
            End With
        End Sub

    End Class

    ''' <summary>
    ''' Send settings a new entry has: fax line 1 where the first device has a second line, else
    ''' none; ECM and V.34 on, international off; every internet-fax capability off.
    ''' </summary>
    Friend Class CSendBasicDefault

        Friend Shared Function Create(ByVal objDeviceCollection As Device.SendDeviceCollection) As Data.Info.Parameter.CSendBasicMode
            Dim objSendBasic As New Data.Info.Parameter.CSendBasicMode
            With objSendBasic.Fax
                If objDeviceCollection(0).Options.IsSupportFAX2 Then
                    .CommunicationLine = "Line1"
                Else
                    .CommunicationLine = "None"
                End If
                .International = Boolean.FalseString
                .Ecm = Boolean.TrueString
                .V34 = Boolean.TrueString
                .FaxCapability = Boolean.FalseString
            End With
            With objSendBasic.Ifax
                .IfaxCapability = Boolean.FalseString
                With .ResolutionCapability
                    .Resol200_100 = Boolean.FalseString
                    .Resol200_200 = Boolean.FalseString
                    .Resol300_300 = Boolean.FalseString
                    .Resol400_400 = Boolean.FalseString
                    .Resol600_600 = Boolean.FalseString
                End With
                With .PaperCapability
                    .FaxOriginalWidthA4 = Boolean.FalseString
                    .FaxOriginalWidthB4 = Boolean.FalseString
                    .FaxOriginalWidthA3 = Boolean.FalseString
                End With
                With .Compression
                    .Mh = Boolean.FalseString
                    .Mr = Boolean.FalseString
                    .Mmr = Boolean.FalseString
                    .Jbig = Boolean.FalseString
                End With
            End With
            Return objSendBasic
        End Function

    End Class

End Namespace
