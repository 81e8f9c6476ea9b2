' Converts a V1 Unity address book into the V2 data-object form. CreateCollection runs each V1
' entry through ConvertItem in order and adds the result to a new collection, giving one output
' item per input item. ConvertItem maps the edit flag, copies the identifying fields and fills
' only the address block that matches the entry's send mode. It uses CUtility to normalise the fax
' communication line and to derive the fax capability text, and CUtility also holds a send-group
' code lookup.
Imports DRADEVIO.PSA.Unity
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.PSA.ABU.Data.Info
Imports DRADEVIO.PSA.ABU.Const
Imports DRADEVIO.PSA.ABU.Data
Imports DRADEVIO.PSA.ABU.Data.Info.Parameter

Namespace UnityToUnity.V1toV2.Address
    Public Class CAbbr

#Region "CreateCollection - コレクションを変換する"
        ''' <summary>
        ''' コレクションを変換する
        ''' </summary>
        ''' <param name="objV1AbbrCollection">アドレス帳 コレクション（V1)</param>
        ''' <returns>アドレス帳 コレクション(V2)</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal objV1AbbrCollection As AbbrDataCollection) As CAbbrCollection
            ' An empty V1 collection yields an empty V2 collection.
            Dim objV2AbbrCollection As New CAbbrCollection
            For Each objV1Abbr As Abbr In objV1AbbrCollection
                objV2AbbrCollection.Add(ConvertItem(objV1Abbr))
            Next
            Return objV2AbbrCollection
        End Function
#End Region

#Region "ConvertItem - アイテムを変換する"
        ''' <summary>
        ''' アイテムを変換する
        ''' </summary>
        ''' <param name="objV1Abbr">アドレス帳 アイテム（V1)</param>
        ''' <returns>アドレス帳 アイテム(V2)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal objV1Abbr As Abbr) As DataObject.Device.Address.CAbbr
            Dim objV2Abbr As New DataObject.Device.Address.CAbbr
            With objV2Abbr
                ' Both delete flags collapse to Deleted and both add flags to Appended. A flag not
                ' listed here leaves EditFlag at the value a new V2 object starts with.
                Select Case objV1Abbr.EditFlag
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Add
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Delete
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.DeleteOnly
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.None
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.AddOnly
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Edit
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                End Select

                .AbbrNo = objV1Abbr.AbbrNo
                .Name = objV1Abbr.Name
                .SearchKey = objV1Abbr.SearchKey
                .WellUse = objV1Abbr.WellUse

                With .SendConfiguration

                    'Send
                    With .EmailInfo
                        .SubjectNo = objV1Abbr.EmailInfo.SubjectNo
                        .ContentsNo = objV1Abbr.EmailInfo.ContentNo
                    End With
                    With .AddressInfo
                        '送信モード
                        .SendMode = objV1Abbr.SendMode
                        ' The send mode text is copied unchanged above, and a mode without a case
                        ' here gets no address details at all.
                        Select Case objV1Abbr.SendMode
                            Case "Email"
                                .EmailMode.ToInfo = objV1Abbr.AddressInfo.Email.ToMailAddress
                            Case "Ftp"
                                With .FtpServerMode
                                    .User = objV1Abbr.AddressInfo.Ftp.User
                                    .Password = objV1Abbr.AddressInfo.Ftp.Password
                                    .Folder = objV1Abbr.AddressInfo.Ftp.Folder
                                    .Address = objV1Abbr.AddressInfo.Ftp.Address
                                    .PortNo = objV1Abbr.AddressInfo.Ftp.PortNo
                                    .Proxy = objV1Abbr.AddressInfo.Ftp.Proxy
                                    .Anonymous = objV1Abbr.AddressInfo.Ftp.Anonymous
                                    .Passive = objV1Abbr.AddressInfo.Ftp.Passive
                                End With
                            Case "Smb"
                                With .SmbMode
                                    .Host = objV1Abbr.AddressInfo.Smb.Address
                                    .User = objV1Abbr.AddressInfo.Smb.User
                                    .Password = objV1Abbr.AddressInfo.Smb.Password
                                    .Folder = objV1Abbr.AddressInfo.Smb.Folder
                                End With
                            ' All three box variants fill the same BoxMode block with the box name
                            ' and ID.
                            Case "Box", "BoxBody", "BoxFiery"
                                With .BoxMode
                                    .Name = objV1Abbr.AddressInfo.Box.BoxName
                                    .BoxID = objV1Abbr.AddressInfo.Box.BoxID
                                End With
                            Case "Fax"

                                .FaxMode.PhoneNumber = objV1Abbr.AddressInfo.Fax.PhoneNumber
                                ' objV2Abbr is named in full because a leading dot at this point
                                ' would refer to the enclosing AddressInfo.
                                With objV2Abbr.FaxConfiguration.FaxCommonMode
                                    ' An unrecognised V1 line value becomes an empty string.
                                    .CommLine.CommLine = CUtility.GetCommunicationLine(objV1Abbr.SendBasic.Fax.CommunicationLine)
                                    .Overseas = objV1Abbr.SendBasic.Fax.International
                                    ' Ecm and V34Modem store the negation of the V1 value, so a V1
                                    ' "True" becomes False. CBool needs V1 text that converts to
                                    ' Boolean, or the conversion throws.
                                    .Ecm = Not CBool(objV1Abbr.SendBasic.Fax.Ecm)
                                    ' FaxCapability is stored as the text "True" or "False".
                                    .FaxCapability = CUtility.FaxCapabilityEnabled(objV1Abbr.SendBasic).ToString
                                    .V34Modem = Not CBool(objV1Abbr.SendBasic.Fax.V34)
                                    .Check = "False"
                                End With
                            Case "Ifax"
                                ' Ifax reads the same V1 e-mail address field as Email mode.
                                .IfaxMode.ToInfo = objV1Abbr.AddressInfo.Email.ToMailAddress
                        End Select
                        ' The entry number is also written into the V2 AddressInfo, in addition to
                        ' the item-level AbbrNo set earlier.
                        .AbbrNo = objV1Abbr.AbbrNo
                    End With
                End With
            End With
            Return objV2Abbr
        End Function
#End Region

    End Class

    Public Class CUtility
#Region " FaxCapabilityEnabled - Compressionで利用するか設定する"
        ''' <summary>
        ''' Compressionで利用するか設定する
        ''' </summary>
        ''' <param name="sendBasic">基本設定</param>
        ''' <returns>Compressionを利用するか</returns>
        ''' <remarks></remarks>
        Public Shared Function FaxCapabilityEnabled(ByVal sendBasic As CSendBasicMode) As Boolean
            ' Returns True as soon as International, Ecm or V34 equals "True", and only False when
            ' none does. The comparison is case-sensitive, so "true" does not count. Example:
            ' International "False" and Ecm "True" give True without V34 being checked.
            Dim fax As CFaxMode
            fax = sendBasic.Fax
            If fax.International.Equals(Boolean.TrueString) Then
                Return True
            ElseIf fax.Ecm.Equals(Boolean.TrueString) Then
                Return True
            ElseIf fax.V34.Equals(Boolean.TrueString) Then
                Return True
            End If

            Return False
        End Function
#End Region

#Region " GetSendGroup - SendGroupコード取得"
        ''' <summary>
        ''' SendGroupコード取得
        ''' </summary>
        ''' <param name="enmSendGroupV1">SendGroupEnum(V1)</param>
        ''' <returns>SendGroupコード</returns>
        ''' <remarks></remarks>
        Public Shared Function GetSendGroup(ByVal enmSendGroupV1 As ABUEnum.ESendGroup) As String
            ' Delete and every value other than Scan or Fax map to an empty string.
            Select Case enmSendGroupV1
                Case ABUEnum.ESendGroup.Scan
                    Return "Scan"
                Case ABUEnum.ESendGroup.Fax
                    Return "Fax"
                Case ABUEnum.ESendGroup.Delete
                    Return ""
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region " GetCommunicationLine - 通信ライン取得"
        ''' <summary>
        ''' 通信ライン取得
        ''' </summary>
        ''' <param name="strCommLineV1">通信ラインddString(V1)</param>
        ''' <returns>通信ライン</returns>
        ''' <remarks></remarks>
        Public Shared Function GetCommunicationLine(ByVal strCommLineV1 As String) As String
            ' Passes the three known line names through unchanged and turns any other value,
            ' including an empty one, into an empty string.
            Select Case strCommLineV1
                Case "None"
                    Return "None"
                Case "Line1"
                    Return "Line1"
                Case "Line2"
                    Return "Line2"
                Case Else
                    Return ""
            End Select
        End Function
#End Region

    End Class

End Namespace
