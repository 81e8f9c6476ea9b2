Namespace ABU.[Default]

    ''' <summary>
    ''' Fills a first-version program key with the values a new key has on the first device of the
    ''' collection, part by part. The edit flag is left as it is.
    ''' </summary>
    Public Class CProgramKeyDefault

        ''' <summary>Key items: name, send mode and group, destination numbers.</summary>
        Public Shared Sub Head(ByVal objProgramKey As Data.Info.ProgramKey, ByVal objDeviceCollection As Device.SendDeviceCollection)
            With objProgramKey
                .Entry = False
                .Name = ""
                .SendMode = ""
                .SendGroup = [Const].ABUEnum.ESendGroup.None
                .AbbrNo = ""
                .GroupAbbrNo = ""
            End With
        End Sub

        ''' <summary>Destination and basic send items.</summary>
        Public Shared Sub Detail(ByVal objProgramKey As Data.Info.ProgramKey, ByVal objDeviceCollection As Device.SendDeviceCollection)
            objProgramKey.AddressInfo = New Data.Info.Parameter.CAddressInfo
            objProgramKey.SendBasic = CSendBasicDefault.Create(objDeviceCollection)
        End Sub

        ''' <summary>Key number: the key's place after the keys made so far.</summary>
        Public Shared Sub DetailInfo(ByVal objProgramKey As Data.Info.ProgramKey, ByVal objDeviceCollection As Device.SendDeviceCollection, ByVal objProgramDataCollection As Data.ProgramDataCollection)
            objProgramKey.KeyNo = (objProgramDataCollection.Count + 1).ToString
        End Sub

        ''' <summary>
        ''' Scan items: single page, automatic colour, the rest empty; with blnAllModes each mode
        ''' setting gets them too.
        ''' </summary>
        Public Shared Sub OriginalBasicMode(ByVal objProgramKey As Data.Info.ProgramKey, ByVal objDeviceCollection As Device.SendDeviceCollection, ByVal objProgramDataCollection As Data.ProgramDataCollection, ByVal blnAllModes As Boolean)
            objProgramKey.OriginalBasicMode = NewOriginalBasicMode()
            If blnAllModes Then
                For Each objMode As Data.Info.Parameter.CModeSetting In objProgramKey.ModeSetting
                    objMode.OriginalBasicMode = NewOriginalBasicMode()
                Next
            End If
        End Sub

        ''' <summary>Send items, all empty; with blnAllModes each mode setting's too.</summary>
        Public Shared Sub SendDetailMode(ByVal objProgramKey As Data.Info.ProgramKey, ByVal objDeviceCollection As Device.SendDeviceCollection, ByVal blnAllModes As Boolean)
            objProgramKey.SendDetailMode = New Data.Info.Parameter.CSendDetailMode
            If blnAllModes Then
                For Each objMode As Data.Info.Parameter.CModeSetting In objProgramKey.ModeSetting
                    objMode.SendDetailMode = New Data.Info.Parameter.CSendDetailMode
                Next
            End If
        End Sub

        Private Shared Function NewOriginalBasicMode() As Data.Info.Parameter.COriginalBasicMode
            Dim objMode As New Data.Info.Parameter.COriginalBasicMode
            objMode.PageFormat = "SinglePage"
            objMode.Acs = "Auto"
            Return objMode
        End Function

    End Class

End Namespace
