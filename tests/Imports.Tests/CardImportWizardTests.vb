Imports ICCard = DRADEVIO.bt.psa.v3.Library.ICCardImportLib
Imports H10301 = DRADEVIO.bt.psa.v4.Library.H10301Import

''' <summary>
''' 057's and 121's import wizards, run as their CWizardControl runs them once a file is chosen:
''' the file reader parses the CSV, FWizardMain shows the parse, column and record panels, and the
''' rows marked on the record panel come back from GetExportData.
''' </summary>
Public Class CardImportWizardTests

    Private Shared ReadOnly RegisteredUsers As String(,) = {{"alice", ""}, {"bob", ""}, {"carol", ""}}

    <Fact>
    Public Sub ICCardWizardImportsTheSelectedCardIds()
        Dim reader As ICCard.Utility.CFileRead = ReadCsv(Of ICCard.Utility.CFileRead)(
            "user,card", "alice,0123456789ABCDEF", "bob,FEDCBA9876543210", "carol,12345")
        Using wizard As New ICCard.GUI.FWizardMain
            wizard.FileRead = reader
            wizard.RegisteredUserList = RegisteredUsers
            wizard.DataLength = 8
            Dim records As ListView = ShowRecordPanel(wizard, 2)
            Assert.Equal(3, records.Items.Count)

            SelectAndRead(wizard, records, "alice", "bob")
        End Using

        Dim result As String(,) = reader.GetExportData()
        Assert.Equal({"alice", "0123456789ABCDEF", "bob", "FEDCBA9876543210"}, {result(0, 0), result(1, 0), result(0, 1), result(1, 1)})
    End Sub

    <Fact>
    Public Sub ICCardWizardMarksACardIdOfTheWrongLengthAsAnError()
        Dim reader As ICCard.Utility.CFileRead = ReadCsv(Of ICCard.Utility.CFileRead)(
            "user,card", "alice,0123456789ABCDEF", "carol,12345")
        Using wizard As New ICCard.GUI.FWizardMain
            wizard.FileRead = reader
            wizard.RegisteredUserList = RegisteredUsers
            wizard.DataLength = 8
            Dim records As ListView = ShowRecordPanel(wizard, 2)

            Assert.Equal("", records.Items(0).Text)
            Assert.Equal(ICCard.Utility.CResourceUtility.GetResourceMessage("Message.Error"), records.Items(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub H10301WizardImportsProxCodesOfTheSelectedRows()
        Dim reader As H10301.Utility.CFileRead = ReadCsv(Of H10301.Utility.CFileRead)(
            "user,facility,card", "alice,1,1", "bob,10,200", "carol,1,abc")
        Using wizard As New H10301.GUI.FWizardMain
            wizard.FileRead = reader
            wizard.RegisteredUserList = RegisteredUsers
            wizard.DataLength = 16
            wizard.CardType = H10301.Utility.CConst.HIDCardTypes.ECardType_H10301
            Dim records As ListView = ShowRecordPanel(wizard, 3)
            Assert.Equal(3, records.Items.Count)

            SelectAndRead(wizard, records, "alice", "bob")
        End Using

        Dim result As String(,) = reader.GetExportData(H10301.Utility.CConst.HIDCardTypes.ECardType_H10301)
        Assert.Equal({"alice", "1A02020002".PadRight(32, "F"c), "bob", "1A00140190".PadRight(32, "F"c)},
                     {result(0, 0), result(1, 0), result(0, 1), result(1, 1)})
    End Sub

    <Fact>
    Public Sub H10301WizardMarksANonNumericCardNumberAsAnError()
        Dim reader As H10301.Utility.CFileRead = ReadCsv(Of H10301.Utility.CFileRead)(
            "user,facility,card", "alice,1,1", "carol,1,abc")
        Using wizard As New H10301.GUI.FWizardMain
            wizard.FileRead = reader
            wizard.RegisteredUserList = RegisteredUsers
            Dim records As ListView = ShowRecordPanel(wizard, 3)

            Assert.Equal("", records.Items(0).Text)
            Assert.Equal(H10301.Utility.CResourceUtility.GetResourceMessage("Message.Error"), records.Items(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub H10301WizardMarksAFacilityNumberBeyondIntegerRangeAsAnError()
        Dim reader As H10301.Utility.CFileRead = ReadCsv(Of H10301.Utility.CFileRead)(
            "user,facility,card", "alice,1,1", "carol,3000000000,1")
        Using wizard As New H10301.GUI.FWizardMain
            wizard.FileRead = reader
            wizard.RegisteredUserList = RegisteredUsers
            Dim records As ListView = ShowRecordPanel(wizard, 3)

            Assert.Equal("", records.Items(0).Text)
            Assert.Equal(H10301.Utility.CResourceUtility.GetResourceMessage("Message.Error"), records.Items(1).Text)
        End Using
    End Sub

    ''' <summary>
    ''' Writes the lines to a file and reads it as CWizardControl.Execute does, with the first
    ''' line as the header.
    ''' </summary>
    Private Shared Function ReadCsv(Of T)(ByVal ParamArray lines As String()) As T
        Dim path As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(path, lines)
        Dim reader As Object = Activator.CreateInstance(GetType(T), path)
        reader.ParseLine()
        reader.ParseColumn()
        reader.ContainsHeader = True
        reader.HeaderRowNumber = 1
        IO.File.Delete(path)
        Return CType(reader, T)
    End Function

    ''' <summary>
    ''' Shows the wizard, goes past the parse panel, assigns the file's first columns to the
    ''' import items in order on the column panel, and returns the record panel's list.
    ''' </summary>
    Private Shared Function ShowRecordPanel(ByVal wizard As Object, ByVal columns As Integer) As ListView
        Dim form As Form = CType(wizard, Form)
        form.Show()
        wizard.WizrardNextButton.PerformClick()
        Dim setButton As Button = CType(form.Controls.Find("btnSet_Acs", True)(0), Button)
        For i As Integer = 1 To columns
            setButton.PerformClick()
        Next
        Assert.True(wizard.WizrardNextButton.Enabled, "columns not all assigned")
        wizard.WizrardNextButton.PerformClick()
        Return CType(form.Controls.Find("lstData", True)(0), ListView)
    End Function

    ''' <summary>
    ''' Selects the rows of the given users, marks them with the Select button, and ends the
    ''' wizard with the Read button.
    ''' </summary>
    Private Shared Sub SelectAndRead(ByVal wizard As Object, ByVal records As ListView, ByVal ParamArray users As String())
        For Each item As ListViewItem In records.Items
            item.Selected = Array.IndexOf(users, item.SubItems(1).Text) >= 0
        Next
        Dim form As Form = CType(wizard, Form)
        CType(form.Controls.Find("btnSelect_Acs", True)(0), Button).PerformClick()
        wizard.WizrardReadButton.PerformClick()
        Assert.Equal(DialogResult.OK, form.DialogResult)
    End Sub

End Class
