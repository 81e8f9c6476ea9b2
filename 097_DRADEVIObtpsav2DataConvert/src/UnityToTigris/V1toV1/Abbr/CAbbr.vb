' Converts Unity address-book entries (Abbr) into Tigris one-touch records (CABUDataInfo). It can
' either build a new collection or overwrite free slots in an existing one. CreateCollection and
' MoveCollection both accept only source entries flagged New, Undefined or Modified, and pass each
' one to ConvertItem. ConvertItem fills the common title fields and then the destination block
' that matches the entry's send mode. The device information object is passed down to each new
' record and to ConvertItem, where its line model decides the fax line label. MoveCollection
' relies on ConvertItem moving EditMode away from 0 and 4, so a slot filled once is not picked
' again by a later run.
Imports DRADEVIO.PSA.Tigris.ABU.Data
Imports DRADEVIO.PSA.Tigris.ABU.Data.Info
Imports DRADEVIO.PSA.Tigris.ABU.Data.Info.Parameter
Imports DRADEVIO.PSA.ABU.Data
Imports DRADEVIO.PSA.ABU.Data.Info


Namespace UnityToTigris.V1toV1.Abbr
  Public Class CAbbr

#Region "作成"
    ''' <summary>
    ''' collection作成
    ''' </summary>
    ''' <param name="objUnityAbbrCollection">Unityのデータ</param>
    ''' <returns>Tigrisのデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal objUnityAbbrCollection As AbbrDataCollection, ByVal objTigrisDeviceInfo As CABUDeviceInformation) As CABUDataCollection

      ' 変換先データの型
      Dim objTigrisABUCollection As New CABUDataCollection
      Dim objTigrisABU As CABUDataInfo

      ' 順次、変換
      For Each objUnityABU As DRADEVIO.PSA.ABU.Data.Info.Abbr In objUnityAbbrCollection
         ' A new record is built for every source entry, but it is added only when the flag
         ' matches. For any other flag the record is dropped and the entry produces nothing in the
         ' result.
         objTigrisABU = New CABUDataInfo(objTigrisDeviceInfo)
         Select Case objUnityABU.EditFlag
            Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.New, DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Undefined, DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Modified
               objTigrisABUCollection.Add(ConvertItem(objUnityABU, objTigrisABU, objTigrisDeviceInfo))
         End Select
      Next

      ' Accepted entries keep their source order, and an empty source gives an empty collection.
      Return objTigrisABUCollection

    End Function
#End Region

#Region "移動"
    ''' <summary>
    ''' collectionの内容を変更する
    ''' </summary>
    ''' <param name="objUnityAbbrCollection">Unityのcollection</param>
    ''' <param name="objTigrisAbbrCollection">Tigrisのcollection</param>
    ''' <returns>変換数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal objUnityAbbrCollection As AbbrDataCollection, _
           ByVal objTigrisAbbrCollection As CABUDataCollection, _
           ByVal objTigrisDeviceInfo As CABUDeviceInformation, _
           ByVal intStartIndex As Integer) As Integer
      Dim i As Integer

      Dim intInvalidIndex() As Integer = Nothing

      Dim intChangeCount As Integer = 0
      Dim intCollectionCount As Integer = 0
      ' 新規追加済みの件数を除くための値

      ' 新しい分のみ調査する
      With objTigrisAbbrCollection
        ' When intStartIndex is past the last index, or the target is empty, the scan is skipped
        ' and 0 is returned.
        If intStartIndex <= .Count - 1 Then
          ' Example: with Count 5, intStartIndex 2 and EditMode values 0, 2, 4 at indexes 2, 3, 4,
          ' the recorded slots are [2, 4] and intChangeCount is 2.
          For i = intStartIndex To .Count - 1
            Select Case .Item(i).EditMode
              Case 0, 4
                ' Nop
              Case Else
                ' 変換元と変換先が無効な場合は除く
                Continue For
            End Select
            ReDim Preserve intInvalidIndex(intChangeCount)
            intInvalidIndex(intChangeCount) = i
            intChangeCount += 1
          Next

          If intChangeCount > 0 Then
            ' Sources fill the recorded slots one to one, in order. Once every slot is used, the
            ' remaining sources are ignored. If the sources run out first, the later slots stay as
            ' they were. The return value is the number of slots written.
            For Each objUnityAbbr As DRADEVIO.PSA.ABU.Data.Info.Abbr In objUnityAbbrCollection
              Select Case objUnityAbbr.EditFlag
                Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.New, DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Undefined, DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Modified
                  ' 追加・編集の場合のみ
                  If intCollectionCount >= intChangeCount Then Exit For
                  ' ConvertItem works on the slot's record, so the returned reference is not
                  ' needed here.
                  ConvertItem(objUnityAbbr, _
                        objTigrisAbbrCollection.Item(intInvalidIndex(intCollectionCount)), objTigrisDeviceInfo)
                  intCollectionCount += 1
              End Select
            Next
          End If
        End If
      End With

      Return intCollectionCount

    End Function
#End Region

#Region "データ移行"
    ''' <summary>
    ''' データ変換
    ''' </summary>
    ''' <param name="objUnityAbbr">Unityのデータ</param>
    ''' <param name="objTigrisAbbr">Tigrisのデータ</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal objUnityAbbr As DRADEVIO.PSA.ABU.Data.Info.Abbr, _
          ByRef objTigrisAbbr As CABUDataInfo, _
          ByVal objTigrisDeviceInfo As CABUDeviceInformation) As CABUDataInfo
      ' Entry is set to True for every converted record, whatever its previous value.
      With objTigrisAbbr
        ' ダウングレードは常にTRUE
        .Entry = True

        ' EditMode 0 becomes 2 and 4 becomes 3, while 2, 3 and any other value stay unchanged.
        ' MoveCollection only picks 0 and 4, so a slot it has filled is skipped on a later pass.
        Select Case .EditMode
          Case 0
            .EditMode = 2

          Case 2, 3
            ' 変更無し
          Case 4
            .EditMode = 3
        End Select

        ' Common ----------------------------------------
        With .Info
          ' タイトルは常にMain
          .MainSub = "Main"

          ' 常にTanで変換
          .OneTouchType = "TAN"
          ' Only the name comes from the source in the common part. MainSub and OneTouchType are
          ' fixed values for every entry.
          .TanName = objUnityAbbr.Name
        End With
        ' End Common --------------------------------------

        Select Case objUnityAbbr.SendMode
          ' SendMode is matched against four strings. For any other value, neither ComMode nor a
          ' SendInfo block is written, so the record keeps whatever it held before.
          Case "Email"  ' メール
            .Info.ComMode = "PC(Email)"
            With .Abbr.SendInfo.EmailToPC
              .Address = objUnityAbbr.AddressInfo.Email.ToMailAddress
            End With

          Case "Ftp"    ' FTP
            .Info.ComMode = "ScanToFTP(Server)"
            With .Abbr.SendInfo.ScanToServer
              .IP_Address = objUnityAbbr.AddressInfo.Ftp.Address
              .Directory = objUnityAbbr.AddressInfo.Ftp.Folder
              .LoginName = objUnityAbbr.AddressInfo.Ftp.User
              .LoginPassWord = objUnityAbbr.AddressInfo.Ftp.Password
              .PortNumber = objUnityAbbr.AddressInfo.Ftp.PortNo

              ' Each FTP flag goes through CBool and is mapped to the text the Tigris record uses:
              ' Yes/No for proxy and passive mode, ON/OFF for anonymous.
              Select Case CBool(objUnityAbbr.AddressInfo.Ftp.Proxy)
                Case False
                  .ProxyUse = "No"
                Case True
                  .ProxyUse = "Yes"
              End Select

              Select Case CBool(objUnityAbbr.AddressInfo.Ftp.Passive)
                Case False
                  .PassiveMode = "No"
                Case True
                  .PassiveMode = "Yes"
              End Select

              Select Case CBool(objUnityAbbr.AddressInfo.Ftp.Anonymous)
                Case False
                  .Anonymous = "OFF"
                Case True
                  .Anonymous = "ON"
              End Select
            End With

          ' For SMB, the address is stored as IP_HostName and the folder as FilePath; no port or
          ' proxy settings are copied.
          Case "Smb"    ' サーバーSMB
            .Info.ComMode = "PC(SMB)"
            With .Abbr.SendInfo.PCSMB
              .IP_HostName = objUnityAbbr.AddressInfo.Smb.Address
              .FilePath = objUnityAbbr.AddressInfo.Smb.Folder
              .LoginName = objUnityAbbr.AddressInfo.Smb.User
              .LoginPassWord = objUnityAbbr.AddressInfo.Smb.Password
            End With

          Case "Fax"    ' FAX
            Dim strLine As String

            '2code v1で2回線機有りの場合のみ通信回線を判断する
            If objTigrisDeviceInfo.GetLineModel() = 1 Then
              ' 通信回線の抽出・変換
              strLine = objUnityAbbr.SendBasic.Fax.CommunicationLine
              ' With line model 1, only the exact text "Line2" selects G3-2. Any other line value,
              ' including an empty one, falls back to G3-1. Every other model gets plain G3
              ' whatever the line says.
              If strLine = "Line2" Then
                .Info.ComMode = "G3-2"
              Else
                .Info.ComMode = "G3-1"
              End If
            Else
              .Info.ComMode = "G3"
            End If

            ' The phone number is copied in all three fax cases.
            With .Abbr.SendInfo.G3
              .Phone = objUnityAbbr.AddressInfo.Fax.PhoneNumber
            End With

          Case Else
            ' 想定外のもの
        End Select

      End With

      ' This is the object that was passed in, returned so that CreateCollection can convert and
      ' add in a single call.
      Return objTigrisAbbr
    End Function
#End Region

  End Class

End Namespace
