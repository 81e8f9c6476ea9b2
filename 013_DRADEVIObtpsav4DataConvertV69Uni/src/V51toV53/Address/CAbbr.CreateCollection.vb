' Copies a V51 abbreviated-address collection into a new V53 collection, one entry at a time and
' in source order. Each V53 entry gets newly created E-mail, FTP folder and SMB destination
' objects, and their fields are copied one to one. The source collection is only read.
Namespace V51toV53.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal oOldAddressCollection As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
            Dim sKey As String = System.Reflection.MethodInfo.GetCurrentMethod.Name
            Dim oAddressCollection As New DataObjectV53.Device.Address.CAbbrCollection
            Dim oAbbr As DataObjectV53.Device.Address.CAbbr
            Dim i As Integer
            ' An empty source gives Count - 1 = -1, so the loop body never runs and an empty V53
            ' collection is returned. A Nothing collection would throw here, which is why
            ' DataDatatoV53 checks for Nothing before calling.
            For i = 0 To oOldAddressCollection.Count - 1
                oAbbr = New DataObjectV53.Device.Address.CAbbr
                oAbbr.Index = oOldAddressCollection(i).Index
                oAbbr.Entry = oOldAddressCollection(i).Entry
                oAbbr.Type = oOldAddressCollection(i).Type
                ' Every source entry must have non-Nothing E_Mail, FTP_FOLDER and SMB objects,
                ' because their fields are read without a check.
                oAbbr.E_Mail = New DataObjectV53.Device.Address.CDestinationE_Mail
                oAbbr.E_Mail.Address = oOldAddressCollection(i).E_Mail.Address
                oAbbr.E_Mail.SmtpServer = oOldAddressCollection(i).E_Mail.SmtpServer
                oAbbr.E_Mail.ServerName = oOldAddressCollection(i).E_Mail.ServerName
                oAbbr.E_Mail.UserName = oOldAddressCollection(i).E_Mail.UserName
                oAbbr.FTP_FOLDER = New DataObjectV53.Device.Address.CDestinationFTP_FOLDER
                oAbbr.FTP_FOLDER.File = oOldAddressCollection(i).FTP_FOLDER.File
                oAbbr.FTP_FOLDER.Server = oOldAddressCollection(i).FTP_FOLDER.Server
                oAbbr.FTP_FOLDER.ServerName = oOldAddressCollection(i).FTP_FOLDER.ServerName
                oAbbr.FTP_FOLDER.UserName = oOldAddressCollection(i).FTP_FOLDER.UserName
                oAbbr.FTP_FOLDER.PortNumber = oOldAddressCollection(i).FTP_FOLDER.PortNumber
                oAbbr.FTP_FOLDER.PassiveMode = oOldAddressCollection(i).FTP_FOLDER.PassiveMode
                oAbbr.SMB = New DataObjectV53.Device.Address.CDestinationSMB
                oAbbr.SMB.File = oOldAddressCollection(i).SMB.File
                oAbbr.SMB.Server = oOldAddressCollection(i).SMB.Server
                oAbbr.SMB.ServerName = oOldAddressCollection(i).SMB.ServerName
                oAbbr.SMB.UserName = oOldAddressCollection(i).SMB.UserName
                ' Entries are appended in loop order, so position i in the result matches position
                ' i in the source.
                oAddressCollection.Add(oAbbr)
            Next i

            ' End of function
            Return oAddressCollection
        End Function

    End Class
End Namespace
