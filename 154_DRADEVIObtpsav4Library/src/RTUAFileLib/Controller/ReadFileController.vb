' Lets the user pick a text file or a .bin file of user and card records, deciphers a .bin file
' with a password typed into a dialog, and parses the text into UserData items through
' DataConverter. Execute drives the whole path in order: getFilePath, reading and decoding,
' getAvailableUser, setDisplayUserName, setCardStatus, then the import wizard. The registered data
' array, the expected card data length and the device card types given to the constructor are
' shared state used by those steps. GetResultArray holds a value only after the wizard closes with
' OK.
Imports weltarel.Michigan.Common
Imports weltarel.Michigan.Common.Utility
Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.GUI
Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Utility
Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Data

Namespace RTUAFileLib.Controller
    ''' <summary>
    ''' RTUAの編集結果をファイルより読み込む処理を表す
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ReadFileController

        ''' <summary>
        ''' ダイアログが閉じた時の結果が保存される場所
        ''' </summary>
        ''' <remarks></remarks>
        Private m_Result(,) As String

        ''' <summary>
        '''  登録されているユーザ情報が保存されている場所
        ''' </summary>
        ''' <remarks></remarks>
        Private m_RegisteredDatas(,) As String

        ''' <summary>
        ''' 入力されたカードデータの桁数
        ''' </summary>
        ''' <remarks></remarks>
        Private m_DataLength As Integer = 0

        ''' <summary>
        ''' 入力されたBIOカードデータの桁数
        ''' </summary>
        ''' <remarks></remarks>
        Private m_DataLength2 As Integer = 4

        ''' <summary>
        ''' デバイスカードの種別
        ''' </summary>
        ''' <remarks></remarks>
        Private m_DeviceCardType As String

        ''' <summary>
        ''' デバイスカードの2つ目の種別
        ''' </summary>
        ''' <remarks></remarks>
        Private m_DeviceCardType2 As String

        ''' <summary>
        ''' FcfGeneralカードのカード情報
        ''' </summary>
        ''' <remarks></remarks>
        Private Const CARDTYPE_FCF As String = "FcfGeneral"

        ''' <summary>
        ''' FcfCampusカードのカード情報
        ''' </summary>
        ''' <remarks></remarks>
        Private Const CARDTYPE_FCFCAMPUS As String = "FcfCampus"

        ''' <summary>
        ''' ssfcカードのカード情報
        ''' </summary>
        ''' <remarks></remarks>
        Private Const CARDTYPE_SSFC As String = "Ssfc"

        ''' <summary>
        ''' ダイアログが閉じた時の結果データを配列型で取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property GetResultArray() As String(,)
            Get
                ' Stays Nothing until an Execute call ends with the wizard confirmed; a later
                ' Execute that is cancelled or fails leaves the earlier array in place.
                Return m_Result
            End Get
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="registeredDatas">登録されているユーザ情報が保存されている</param>
        ''' <param name="checkDataLength">入力されたカードデータの桁数</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal registeredDatas As String(,), ByVal checkDataLength As Integer, ByVal deviceCardType As String, Optional ByVal deviceCardType2 As String = Nothing)
            ' Column 0 of each row is matched against user names in isExistUserNameInDevice, and
            ' column 1 against card IDs in setCardStatus.
            Me.m_RegisteredDatas = registeredDatas
            ' Expected card ID length for every card type except TypeA; setCardStatus compares the
            ' ID's byte count with twice this value, and the wizard also receives it.
            Me.m_DataLength = checkDataLength
            Me.m_DeviceCardType = deviceCardType
            ' A missing second card type becomes an empty string, so isMatchCardType always has a
            ' non-null second type to convert and compare.
            If deviceCardType2 Is Nothing Then
                Me.m_DeviceCardType2 = ""
            Else
                Me.m_DeviceCardType2 = deviceCardType2
            End If

        End Sub

        ''' <summary>
        ''' RTUAファイル編集メイン処理を実行する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            Try
                Dim userList As New List(Of UserData)
                Dim filePath As String
                Dim availableUserList As List(Of UserData)

                ' getFilePath returns an empty string when the dialog is cancelled, and that ends
                ' the import quietly.
                filePath = getFilePath()
                If filePath Is Nothing OrElse "".Equals(filePath) Then
                    Exit Sub
                End If

                ' This extension test ignores case, so ".bin" and ".BIN" are both decrypted.
                If (System.IO.Path.GetExtension(filePath)).Equals(".bin", System.StringComparison.OrdinalIgnoreCase) Then
                    ' The password comes from this dialog; cancelling it ends the import with no
                    ' result.
                    Dim inputCryptoKeyDialog As New FInputCryptoKey
                    If inputCryptoKeyDialog.ShowDialog <> DialogResult.OK Then
                        Exit Sub
                    End If
                    Dim decoder As New FuncDecode
                    Dim readData As Byte() = FileReader.ReadBinFile(filePath)
                    ' The deciphered bytes are read as UTF-8 and then go to the same text parser
                    ' used for plain files.
                    Dim readDataString As String = System.Text.Encoding.UTF8.GetString(decoder.FileDeciphe(readData, inputCryptoKeyDialog.Password))
                    DataConverter.SetUserDataFromTextData(readDataString, userList)
                Else
                    Dim readData As String = FileReader.ReadTextFile(filePath)
                    DataConverter.SetUserDataFromTextData(readData, userList)
                End If

                Dim wizardDialog As New FWizardMain()
                ' getAvailableUser throws NoDataException when nothing is left after filtering, so
                ' the wizard is never shown for an empty list.
                availableUserList = getAvailableUser(userList)
                ' setDisplayUserName and setCardStatus change the UserData objects in place, so
                ' the wizard sees the display names and statuses set here.
                setDisplayUserName(availableUserList)
                setCardStatus(availableUserList)
                wizardDialog.ReadedFileData = availableUserList
                wizardDialog.DataLength = m_DataLength
                If wizardDialog.ShowDialog() = DialogResult.OK Then
                    ' Only an OK close turns the wizard's chosen import data into the
                    ' two-dimensional result array.
                    m_Result = DataConverter.UserListToArray(wizardDialog.GetImportData)
                End If

            Catch ex As NoDataException
                ' Reached when no record in the file has both a registered user name and a
                ' matching card type.
                MessageBox.Show(ResourceUtility.GetResourceMessage("Message.NoExistData"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch ex As DataFormatException
                ' A failed decode is reported with the password-error message.
                MessageBox.Show(ResourceUtility.GetResourceMessage("Message.PasswordError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Catch ex As IO.IOException
                MessageBox.Show(ResourceUtility.GetResourceMessage("Message.PasswordError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Catch ex As Exception
                ' Every other exception, including ones raised by the parser or the wizard, shows
                ' the same password-error message, and Execute returns normally with m_Result
                ' unchanged.
                MessageBox.Show(ResourceUtility.GetResourceMessage("Message.PasswordError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Try
        End Sub

        ''' <summary>
        ''' UserNameが重複しない場合は表示ユーザ名を設定する。
        ''' </summary>
        ''' <param name="userList">ユーザ情報リスト</param>
        ''' <remarks></remarks>
        Private Sub setDisplayUserName(ByVal userList As List(Of UserData))
            Dim count As Integer
            Dim userName As String
            ' Each name is counted against the whole list, itself included, so a count of 1 means
            ' it is unique. For example, names A, B, A give counts 2, 1, 2, and only B gets a
            ' display name. Repeated names keep whatever DisplayUserName they already had.
            For i As Integer = 0 To userList.Count - 1
                count = 0
                userName = userList(i).UserName
                For j As Integer = 0 To userList.Count - 1
                    If (userName.Equals(userList(j).UserName)) Then
                        count = count + 1
                    End If
                Next
                If (count = 1) Then
                    userList(i).DisplayUserName = userList(i).UserName
                End If
            Next
        End Sub

        ''' <summary>
        ''' デバイスに登録されているユーザであり、モデル情報が一致するユーザのみにする
        ''' </summary>
        ''' <param name="userList">ユーザリスト</param>
        ''' <returns>頒布可能なユーザのみのリスト</returns>
        ''' <remarks></remarks>
        Private Function getAvailableUser(ByVal userList As List(Of UserData)) As List(Of UserData)
            Dim availableUserList As New List(Of UserData)
            For Each user As UserData In userList
                ' A user is kept only when its name exactly matches column 0 of some registered
                ' row and its card type matches one of the device's card types.
                If (Me.isExistUserNameInDevice(user.UserName)) AndAlso (Me.isMatchCardType(user.CardType)) Then
                    availableUserList.Add(user)
                End If
            Next

            ' An empty result becomes NoDataException, which Execute reports with the no-data
            ' message.
            If Not Me.isExistAvailableData(availableUserList) Then
                Throw New NoDataException
            End If

            Return availableUserList
        End Function

        ''' <summary>
        ''' 頒布可能なデータが存在するかチェックする
        ''' </summary>
        ''' <param name="userList">ユーザ状況リスト</param>
        ''' <returns>存在する場合True</returns>
        ''' <remarks></remarks>
        Private Function isExistAvailableData(ByVal userList As List(Of UserData)) As Boolean

            ' A null list counts as empty.
            If (userList IsNot Nothing) AndAlso (userList.Count > 0) Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' デバイスにUserNameが一致するものが存在するか
        ''' </summary>
        ''' <param name="name">存在するか調査するUserName</param>
        ''' <returns>存在する場合True</returns>
        ''' <remarks></remarks>
        Private Function isExistUserNameInDevice(ByVal name As String) As Boolean
            ' Linear, case-sensitive scan. GetUpperBound(0) is the last row index, so every
            ' registered row is checked.
            For i As Integer = 0 To Me.m_RegisteredDatas.GetUpperBound(0)
                If (name.Equals(Me.m_RegisteredDatas(i, 0))) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' デバイスのカード種別と一致するか
        ''' </summary>
        ''' <param name="cardType">比較したい情報のカード種別</param>
        ''' <returns>一致する場合True</returns>
        ''' <remarks></remarks>
        Private Function isMatchCardType(ByVal cardType As String) As Boolean
            ' The constructor replaces a missing second type with an empty string, so in this
            ' class only a null cardType leads to this early False.
            If (cardType Is Nothing) OrElse (Me.m_DeviceCardType Is Nothing And Me.m_DeviceCardType2 Is Nothing) Then
                Return False
            End If
            ' Upper-casing and removing spaces make the comparison ignore case and blanks; for
            ' example, "fcf General" becomes "FCFGENERAL".
            Dim fileCardType As String = cardType.ToUpper.Replace(" ", "")
            ' Device types first go through DataConverter.CardTypeConvert, so the file's type is
            ' compared with the converted form, not the raw value passed to the constructor.
            Dim deviceCardType As String = DataConverter.CardTypeConvert(Me.m_DeviceCardType).ToUpper.Replace(" ", "")
            Dim deviceCardType2 As String = DataConverter.CardTypeConvert(Me.m_DeviceCardType2).ToUpper.Replace(" ", "")

            If (fileCardType.Equals(deviceCardType)) OrElse (fileCardType.Equals(deviceCardType2)) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' カードの重複有無と登録済カード有無を検査する
        ''' </summary>
        ''' <param name="userList">検査するユーザリスト</param>
        ''' <remarks></remarks>
        Private Sub setCardStatus(ByVal userList As List(Of UserData))
            Dim duplicate As Integer
            Dim userIDi As String
            Dim userIDj As String
            Dim userIDk As String

            ' Pass 1 finds duplicates inside the file. For each i, every j is compared, i itself
            ' included, so the first match is only counted and any further match marks both
            ' entries Duplicated. For example, with two entries that have the same ID, at i=0 the
            ' pair j=0 is counted and j=1 marks entries 0 and 1.
            For i As Integer = 0 To userList.Count - 1 Step 1
                duplicate = 0

                For j As Integer = 0 To userList.Count - 1 Step 1

                    userIDi = userList(j).CardID
                    userIDj = userList(i).CardID

                    ' The key extraction is chosen by entry i's card type and applied to both IDs.
                    ' Other card types compare the full IDs.
                    If (isFcfCardType(userList(i).CardType)) Then
                        userIDj = Me.getGeneralCardUserId(userIDj)
                        userIDi = Me.getGeneralCardUserId(userIDi)
                    ElseIf (isFcfCampusCardType(userList(i).CardType)) Then
                        userIDj = Me.getCampusCardUserId(userIDj)
                        userIDi = Me.getCampusCardUserId(userIDi)
                    ElseIf (isSsfcCardType(userList(i).CardType)) Then
                        userIDj = Me.getSsfcCardUserId(userIDj)
                        userIDi = Me.getSsfcCardUserId(userIDi)
                    End If

                    ' Keys are compared without regard to case.
                    If userIDj.ToUpper.Equals(userIDi.ToUpper) Then
                        If (duplicate > 0) Then
                            userList(i).Status = CardStatus.Duplicated
                            userList(j).Status = CardStatus.Duplicated
                        Else
                            duplicate = duplicate + 1
                        End If
                    End If
                Next
            Next

            ' Pass 2 marks an entry Registered when its key equals the key built from column 1 of
            ' any registered row. Because it runs after pass 1, it overwrites Duplicated.
            For i As Integer = 0 To userList.Count - 1 Step 1
                For j As Integer = 0 To Me.m_RegisteredDatas.GetUpperBound(0) Step 1

                    userIDk = Me.m_RegisteredDatas(j, 1)
                    userIDi = userList(i).CardID
                    If (isFcfCardType(userList(i).CardType)) Then
                        userIDi = Me.getGeneralCardUserId(userIDi)
                        userIDk = Me.getGeneralCardUserId(userIDk)
                    ElseIf (isFcfCampusCardType(userList(i).CardType)) Then
                        userIDi = Me.getCampusCardUserId(userIDi)
                        userIDk = Me.getCampusCardUserId(userIDk)
                    ElseIf (isSsfcCardType(userList(i).CardType)) Then
                        userIDi = Me.getSsfcCardUserId(userIDi)
                        userIDk = Me.getSsfcCardUserId(userIDk)
                    End If

                    If userIDi.ToUpper.Equals(userIDk.ToUpper) Then
                        userList(i).Status = CardStatus.Registered
                    End If
                Next
            Next

            ' Pass 3 runs last, so Invalidity overrides both earlier statuses. The ID's byte count
            ' in the system default encoding must be twice the expected length: 8 bytes for TypeA,
            ' since m_DataLength2 is 4, and m_DataLength*2 otherwise, for example 512 for a data
            ' length of 256.
            For i As Integer = 0 To userList.Count - 1 Step 1
                Try
                    Dim b As Byte() = System.Text.Encoding.Default.GetBytes(CType(userList(i).CardID, String))
                    If userList(i).CardType = "TypeA" Then
                        If m_DataLength2 * 2 <> b.Length Then
                            userList(i).Status = CardStatus.Invalidity
                        End If
                    Else
                        If m_DataLength * 2 <> b.Length Then
                            userList(i).Status = CardStatus.Invalidity
                        End If
                    End If
                Catch ex As Exception
                    ' A null CardID makes GetBytes throw; that case lands here and the entry is
                    ' marked invalid.
                    userList(i).Status = CardStatus.Invalidity
                End Try
            Next i
        End Sub

        ''' <summary>
        ''' 選択されたファイルパスを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function getFilePath() As String
            ' Using disposes the dialog on both return paths.
            Using fileSelectDialog As New OpenFileDialog()
                fileSelectDialog.Filter = getFilter()
                ' FilterIndex is 1-based, so the second pair built by getFilter, the text entry,
                ' is preselected.
                fileSelectDialog.FilterIndex = 2
                fileSelectDialog.DefaultExt = "txt"
                ' Only Cancel counts as no selection; Execute tests for the empty string.
                If fileSelectDialog.ShowDialog() = DialogResult.Cancel Then
                    Return ""
                Else
                    Return fileSelectDialog.FileName
                End If
            End Using
        End Function

        ''' <summary>
        ''' 選択ファイルをフィルタする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function getFilter() As String
            Dim filter As String = ""
            ' A dialog filter is a list of description|pattern pairs, so each resource string must
            ' supply one whole pair. They are joined with "|" in the order bin, text, all files.
            filter &= ResourceUtility.GetResourceMessage("Message_BIN")
            filter &= "|" & ResourceUtility.GetResourceMessage("Message_TXT")
            filter &= "|" & ResourceUtility.GetResourceMessage("Message.FileFilter_ALL")
            Return filter
        End Function

        ''' <summary>
        ''' 指定されたカード種別がSsfcか判断する
        ''' </summary>
        ''' <param name="cardType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isSsfcCardType(ByVal cardType As String) As Boolean
            ' Exact, case-sensitive match against the constant; a null card type gives False.
            If CARDTYPE_SSFC.Equals(cardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 指定されたカード種別がFcfGeneralか判断する
        ''' </summary>
        ''' <param name="cardType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isFcfCardType(ByVal cardType As String) As Boolean
            If CARDTYPE_FCF.Equals(cardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 指定されたカード種別がFcfCampusシリーズか判断する
        ''' </summary>
        ''' <param name="cardType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isFcfCampusCardType(ByVal cardType As String) As Boolean
            If CARDTYPE_FCFCAMPUS.Equals(cardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' FcfGeneralカードのカードIDからユーザ情報を取得する
        ''' </summary>
        ''' <param name="originalData">カードに記録されているユーザを表す情報</param>
        ''' <returns>ユーザを表す情報</returns>
        ''' <remarks></remarks>
        Private Function getGeneralCardUserId(ByVal originalData As String) As String
            ' Any ID that is not exactly 512 characters gives an empty key; otherwise the key is
            ' the first 32 characters.
            If (originalData Is Nothing) OrElse ("".Equals(originalData)) OrElse (originalData.Length <> 512) Then
                Return ""
            End If
            Dim userId As String = originalData.Substring(0, 32)
            Return userId

        End Function

        ''' <summary>
        ''' FcfCampusカードのカードIDからユーザ情報を取得する
        ''' </summary>
        ''' <param name="originalData">カードに記録されているユーザを表す情報</param>
        ''' <returns>ユーザを表す情報</returns>
        ''' <remarks></remarks>
        Private Function getCampusCardUserId(ByVal originalData As String) As String
            If (originalData Is Nothing) OrElse ("".Equals(originalData)) OrElse (originalData.Length <> 512) Then
                Return ""
            End If
            ' The first 28 characters plus "FFFF", 255 formatted twice as two hex digits, give a
            ' 32-character key, the same length as the FcfGeneral key.
            Dim userId As String = originalData.Substring(0, 28)
            userId = userId & 255.ToString("X2") & 255.ToString("X2")
            Return userId

        End Function

        ''' <summary>
        ''' SsfcカードのカードIDからユーザ情報を取得する
        ''' </summary>
        ''' <param name="originalData">カードに記録されているユーザを表す情報</param>
        ''' <returns>ユーザを表す情報</returns>
        ''' <remarks></remarks>
        Private Function getSsfcCardUserId(ByVal originalData As String) As String
            If (originalData Is Nothing) OrElse ("".Equals(originalData)) OrElse (originalData.Length <> 512) Then
                Return ""
            End If
            ' Takes the 28 characters starting at index 32 and appends "FFFF", again giving a
            ' 32-character key.
            Dim userId As String = originalData.Substring(32, 28)
            userId = userId & 255.ToString("X2") & 255.ToString("X2")
            Return userId
        End Function

    End Class
End Namespace
