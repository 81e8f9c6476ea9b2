' Converts Unity address entries into Tigris ABU data items, either by building a new collection
' or by writing into free slots of an existing one. CreateCollection and MoveCollection both keep
' only source entries flagged Appended, Registered or Modified, and hand each one to ConvertItem.
' ConvertItem sets the target's edit mode, its basic info and the send settings for the entry's
' send mode. The device information goes to every item: the item constructor receives it, and
' ConvertItem reads its line model to choose the fax line. MoveCollection returns how many entries
' it placed, and it does not convert entries beyond the free slots it finds.
Option Strict On
Option Explicit On

Imports UnityCommon = DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports UnityAbbr = DRADEVIO.bt.psa.v2.DataObject.Device.Address

Imports TigrisCommon = DRADEVIO.PSA.Tigris.Common
Imports TigrisAbbrParameter = DRADEVIO.PSA.Tigris.ABU.Data.Info.Parameter
Imports TigrisAbbr = DRADEVIO.PSA.Tigris.ABU.Data


Namespace UnityToTigris.V2toV1.Abbr
''' <summary>
''' Holds only shared functions and one constant, so calls share no mutable state and can run in any
''' order.
''' </summary>
Public Class CAbbr

#Region "変数定義"
    ''' <summary>
    ''' Written into Info.MainSub of every entry that ConvertItem produces, whatever its send mode.
    ''' </summary>
    Private Const mstrCmName As String = "Main"
#End Region

    ''' <summary>
    ''' CAbbrコレクションを生成して返却する
    ''' </summary>
    ''' <param name="objUnityAbbrCollection">アドレス系コレクション</param>
    ''' <param name="objTigrisDeviceInfo"></param>
    ''' <returns>CABUDataインスタンス</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal objUnityAbbrCollection As UnityAbbr.CAbbrCollection, _
                                            ByVal objTigrisDeviceInfo As TigrisAbbrParameter.CABUDeviceInformation) As TigrisAbbr.CABUDataCollection

        Dim objTigrisAbbrCollection As New TigrisAbbr.CABUDataCollection
        Dim objTigrisAbbr As TigrisAbbr.Info.CABUDataInfo

        For Each objUnityAbbr As UnityAbbr.CAbbr In objUnityAbbrCollection
            ' A new target is built for every source entry, even one the flag check then skips;
            ' only entries that pass the check are added.
            objTigrisAbbr = New TigrisAbbr.Info.CABUDataInfo(objTigrisDeviceInfo)

            ' Entries with any other edit flag are dropped, so the result can be shorter than the
            ' source, and an empty source gives an empty collection.
            Select Case objUnityAbbr.EditFlag
                Case UnityCommon.CEnumDefine.EEditFlag.Appended, _
                     UnityCommon.CEnumDefine.EEditFlag.Registered, _
                     UnityCommon.CEnumDefine.EEditFlag.Modified
                    ' Passing False means an entry whose send mode is "None" gets no scanner
                    ' settings here; only MoveCollection can pass True.
                    objTigrisAbbrCollection.Add(ConvertItem(objUnityAbbr, objTigrisAbbr, objTigrisDeviceInfo, False))
            End Select
        Next

        Return objTigrisAbbrCollection
    End Function

    ''' <summary>
    ''' アドレス系コレクションをコピーする
    ''' </summary>
    ''' <param name="objUnityAbbrCollection">アドレス系コレクション</param>
    ''' <param name="objTigrisAbbrCollection">Tigrisデータコレクション</param>
    ''' <param name="objTigrisDeviceInfo"></param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>変換数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal objUnityAbbrCollection As UnityAbbr.CAbbrCollection, _
                                          ByVal objTigrisAbbrCollection As TigrisAbbr.CABUDataCollection, _
                                          ByVal objTigrisDeviceInfo As TigrisAbbrParameter.CABUDeviceInformation, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal blnFromDeviceImport As Boolean) As Integer
        Dim intIndex As Integer
        Dim intTargetIndex As Integer = 0
        Dim aryTargetIndex() As Integer = Nothing
        Dim intSourceIndex As Integer = 0
        ' A start index at or past the end leaves the collection untouched and returns 0.
        If intStartIndex < objTigrisAbbrCollection.Count Then
            With objTigrisAbbrCollection
                ' Records every slot from intStartIndex to the end whose mode is Empty or Delete,
                ' in ascending order, and never reuses slots before intStartIndex. Example: Count
                ' 5, start 1, with items 2 and 4 free, gives aryTargetIndex {2, 4} and
                ' intTargetIndex 2.
                For intIndex = intStartIndex To .Count - 1
                    Select Case .Item(intIndex).EditMode
                        Case TigrisCommon.CTgEnumDefine.EDirtyFlag.Empty, TigrisCommon.CTgEnumDefine.EDirtyFlag.Delete
                            ' The array grows by one element for each free slot, so it always
                            ' holds exactly intTargetIndex entries.
                            ReDim Preserve aryTargetIndex(intTargetIndex)
                            aryTargetIndex(intTargetIndex) = intIndex
                            intTargetIndex = intTargetIndex + 1   ' ターゲットコピー数カウント
                    End Select
                Next
                ' When no free slot is found, the source collection is never read.
                If intTargetIndex > 0 Then
                    For Each objUnityAbbr As UnityAbbr.CAbbr In objUnityAbbrCollection
                        'edit item is exist
                        Select Case objUnityAbbr.EditFlag
                            ' Each converted entry takes the next collected slot. Conversion
                            ' stops once the free slots found are used up.
                            Case UnityCommon.CEnumDefine.EEditFlag.Appended, _
                                 UnityCommon.CEnumDefine.EEditFlag.Registered, _
                                 UnityCommon.CEnumDefine.EEditFlag.Modified
                                If intSourceIndex >= intTargetIndex Then
                                    Exit For
                                End If
                                'convert item
                                ConvertItem(objUnityAbbr, _
                                            .Item(aryTargetIndex(intSourceIndex)), _
                                            objTigrisDeviceInfo, blnFromDeviceImport)

                                ' Continuing the example, three eligible source entries fill slots
                                ' 2 and 4, the third one reaches the exit check with
                                ' intSourceIndex 2, and 2 is returned.
                                intSourceIndex = intSourceIndex + 1
                        End Select
                    Next
                End If
            End With
        End If
        ' The count of source entries written, which is at most the number of free slots found.
        Return intSourceIndex
    End Function

    ''' <summary>
    ''' アドレス系一件コピーする
    ''' </summary>
    ''' <param name="objUnityAbbr">アドレス系データ</param>
    ''' <param name="objTigrisAbbr">Tigris変換元データ</param>
    ''' <param name="objTigrisDeviceInfo">Tigris変換元データ</param>
    ''' <returns>ABUデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal objUnityAbbr As UnityAbbr.CAbbr, _
                                       ByRef objTigrisAbbr As TigrisAbbr.Info.CABUDataInfo, _
                                       ByVal objTigrisDeviceInfo As TigrisAbbrParameter.CABUDeviceInformation, _
                                       ByVal blnFromDeviceImport As Boolean _
                                       ) As TigrisAbbr.Info.CABUDataInfo
#Region "変数宣言"
        ' Literal values written into Tigris fields: ComMode gets one of the line names, ProxyUse
        ' and PassiveMode take Yes or No, Anonymous takes ON or OFF, and EnCoding takes MR, MMR or
        ' MH.
        Const cTanLine As String = "TAN"
        Const cEmailLine As String = "PC(Email)"
        Const cFtpLine As String = "ScanToFTP(Server)"
        Const cSmbLine As String = "PC(SMB)"
        Const cOffLine As String = "OFF"
        Const cOnLine As String = "ON"
        Const cG3Line As String = "G3"
        Const cG3_1Line As String = "G3-1"
        Const cG3_2Line As String = "G3-2"
        Const cIfaxEmailLine As String = "E-mail"
        Const cScannerLine As String = "Scanner"
        Const cMRLine As String = "MR"
        Const cMMRLine As String = "MMR"
        Const cMHLine As String = "MH"
        Const cYesLine As String = "Yes"
        Const cNoLine As String = "No"
#End Region
        ' Nothing is reset to defaults here, so on a reused slot any field that the chosen send
        ' mode does not assign keeps its previous value; the object passed in is the one returned.
        With objTigrisAbbr
            .Entry = True
            ' An empty slot becomes an addition and a deleted slot becomes an edit; any other mode
            ' is left as it is.
            Select Case .EditMode
                Case TigrisCommon.CTgEnumDefine.EDirtyFlag.Empty
                    .EditMode = TigrisCommon.CTgEnumDefine.EDirtyFlag.Add
                Case TigrisCommon.CTgEnumDefine.EDirtyFlag.Delete
                    .EditMode = TigrisCommon.CTgEnumDefine.EDirtyFlag.Edit
            End Select

            ' 基本情報の設定
            With .Info
                ' These basic fields are set for every entry before the send mode is examined.
                .MainSub = mstrCmName
                .OneTouchType = cTanLine
                .TanName = objUnityAbbr.Name
            End With

            ' 送信先情報の設定
            Select Case objUnityAbbr.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    .Info.ComMode = cEmailLine
                    With .Abbr.SendInfo.EmailToPC
                        .Address = objUnityAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With
                Case "Ftp"
                    .Info.ComMode = cFtpLine
                    With .Abbr.SendInfo.ScanToServer
                        .IP_Address = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .Directory = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .LoginName = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.User
                        .LoginPassWord = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .PortNumber = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        ' Each Boolean is mapped to the text the device field uses: proxy and
                        ' passive take Yes or No, while anonymous takes ON or OFF.
                        Select Case objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            Case False
                                .ProxyUse = cNoLine
                            Case True
                                .ProxyUse = cYesLine
                        End Select
                        Select Case objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                            Case False
                                .PassiveMode = cNoLine
                            Case True
                                .PassiveMode = cYesLine
                        End Select
                        Select Case objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            Case False
                                .Anonymous = cOffLine
                            Case True
                                .Anonymous = cOnLine
                        End Select

                    End With
                Case "Smb"
                    .Info.ComMode = cSmbLine
                    With .Abbr.SendInfo.PCSMB
                        .IP_HostName = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.Host
                        .FilePath = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.Folder
                        .LoginName = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.User
                        .LoginPassWord = objUnityAbbr.SendConfiguration.AddressInfo.SmbMode.Password
                    End With
                Case "Fax"
                    Dim enmFaxComLine As String
                    ' When GetLineModel returns 1, a Unity line of "Line2" gives G3-2 and any
                    ' other line gives G3-1; any other model value gives plain G3.
                    If objTigrisDeviceInfo.GetLineModel = 1 Then
                        enmFaxComLine = objUnityAbbr.FaxConfiguration.FaxCommonMode.CommLine.Line
                        If enmFaxComLine = "Line2" Then
                            .Info.ComMode = cG3_2Line
                        Else
                            .Info.ComMode = cG3_1Line
                        End If
                    Else
                        .Info.ComMode = cG3Line
                    End If
                    With .Abbr.SendInfo.G3
                        .Phone = objUnityAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        ' The overseas setting comes from the fax common configuration, not from
                        ' the address info used for the phone number.
                        .InternationalEnabled = objUnityAbbr.FaxConfiguration.FaxCommonMode.IsOverseas
                    End With
                Case "Ifax"
                    .Info.ComMode = cIfaxEmailLine
                    With .Abbr.SendInfo.Email
                        .Address = objUnityAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                ' These four modes set nothing beyond the basic info, so ComMode and the send
                ' details keep whatever the target already held.
                Case "Box"
                Case "Abbr"
                Case "GroupAbbr"
                Case "UniversalSend"
                Case "None"
                    ' Only a device import builds scanner settings, and it reads them from the FTP
                    ' server fields: Address becomes the host, the port carries over, and Folder
                    ' becomes FileType.
                    If blnFromDeviceImport = True Then
                        .Info.ComMode = cScannerLine
                        With .Abbr.SendInfo.Scanner
                            .IP_HostName = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNumber = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .FileType = objUnityAbbr.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            ' The first compression flag found true, checked in this order, sets
                            ' EnCoding; if none is true, EnCoding is not assigned.
                            If objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = True Then
                                .EnCoding = cMRLine
                            ElseIf objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = True Then
                                .EnCoding = cMMRLine
                            ElseIf objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = True Then
                                .EnCoding = cMHLine
                            ElseIf objUnityAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = True Then
                                .EnCoding = cMRLine
                            End If
                        End With
                    End If
            End Select

        End With
        Return objTigrisAbbr

    End Function

End Class
End Namespace
