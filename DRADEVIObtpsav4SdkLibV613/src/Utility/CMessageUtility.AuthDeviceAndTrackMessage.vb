' Produces XML message strings for an authentication-device setting and for a user tracking
' setting. Each function takes a Copy of its input and clears the members that don't apply to the
' selected options. It then serializes that copy through CXmlSerializeUtility.GetSerializedXml
' with the caller's namespace and post-edits the XML as plain text: it inserts ArraySize elements,
' strips wrapper tags and renames elements. Any exception during this work makes the function
' return an empty string instead of throwing.
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.HddData
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.HddData.SecureBoot
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.HddData.Update
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Status
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Plugin
Imports DRADEVIO.bt.psa.v4.DataConvertV613

Namespace Utility
  Partial Public Class CMessageUtility

    ''' <summary>
    ''' Returns the serialized setting. It strips the copy according to AuthDataType, normalizes the
    ''' remaining card settings, serializes, and then patches the list markup for SSFC
    ''' discrimination codes and enabled card types.
    ''' </summary>
    Shared Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal MessageNamespace As String) As String
      Dim stBuf As IO.StringWriter = New IO.StringWriter
      ' All pruning below is done on this copy, never on the AuthDeviceSetting parameter directly.
      Dim work As CAuthDeviceSetting = AuthDeviceSetting.Copy


      Try

        ' Each branch keeps only the sub-settings that belong to the selected authentication type.
        ' Members set to Nothing are the ones the serialized message should leave out.
        Select Case work.AuthDataType
          Case CAuthDeviceSetting.AuthDataTypeEnum.None
            ' With no authentication type, only the card settings are dropped here;
            ' BiometricAuthSetting is left as it is.
            work.CardAuthSetting = Nothing

          Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
            work.BiometricAuthSetting = Nothing
            ' Plain card types send the card settings without any attribute block.
            work.CardAuthSetting.CardAuthAttributeSetting = Nothing

          Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
            work.BiometricAuthSetting = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting = Nothing

          Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
            work.BiometricAuthSetting = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting = Nothing

          Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
            work.BiometricAuthSetting = Nothing
            ' For HidIClass the attribute block stays, but of the five per-card attributes only
            ' HidIClass survives.
            work.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing

          Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
            ' Biometric clears both the biometric and the card settings.
            work.BiometricAuthSetting = Nothing
            work.CardAuthSetting = Nothing

          Case CAuthDeviceSetting.AuthDataTypeEnum.TouchCardPiv, CAuthDeviceSetting.AuthDataTypeEnum.TouchCardCac
            work.BiometricAuthSetting = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting = Nothing

          Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
            work.BiometricAuthSetting = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing

          Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
            work.BiometricAuthSetting = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing

          Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
            work.BiometricAuthSetting = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing

          Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
            work.BiometricAuthSetting = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting = Nothing

          Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
            work.BiometricAuthSetting = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting = Nothing

          Case CAuthDeviceSetting.AuthDataTypeEnum.Android
            work.BiometricAuthSetting = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting = Nothing

          Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
            work.BiometricAuthSetting = Nothing
            ' For Multiple the attribute block object is kept, but all five named per-card
            ' attributes are cleared.
            work.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing

          Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
            work.BiometricAuthSetting = Nothing
            work.CardAuthSetting.CardAuthAttributeSetting = Nothing

          Case Else
            ' エクストラカードの設定値を修正する
            If work.CardAuthSetting.IsExtraCardType Then
              ' Extra card types are card based, so the biometric settings are dropped just as for
              ' the named card types.
              work.BiometricAuthSetting = Nothing

              ' The card settings are re-copied from the input before CardType is rewritten, so
              ' each branch below starts from the caller's values.
              work.CardAuthSetting = AuthDeviceSetting.CardAuthSetting.Copy()
              ' Three extra codes are mapped to message card-type names and keep an attribute
              ' block with all five named attributes cleared. For example, "ExtraCardType_121"
              ' becomes CardType "HidIClassE". Any other extra code loses its whole attribute
              ' block.
              If AuthDeviceSetting.CardAuthSetting.CardType.Equals("ExtraCardType_120") Then
                ' 120 MifareE
                work.CardAuthSetting.CardType = "MiFareE"
                work.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
                work.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
                work.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
                work.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
                work.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                ' 120 MifareE
              ElseIf AuthDeviceSetting.CardAuthSetting.CardType.Equals("ExtraCardType_121") Then
                ' 121 HIDiClassE
                work.CardAuthSetting.CardType = "HidIClassE"
                work.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
                work.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
                work.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
                work.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
                work.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                ' 121 HIDiClassE End
              ElseIf AuthDeviceSetting.CardAuthSetting.CardType.Equals("ExtraCardType_122") Then
                ' 122 HIDiClassSeos
                work.CardAuthSetting.CardType = "HidIClassSeos"
                work.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
                work.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
                work.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
                work.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing
                work.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                ' 122 HIDiClassSeos End
              Else
                work.CardAuthSetting.CardAuthAttributeSetting = Nothing
              End If
            End If
            ' エクストラカードの設定値修正 End

        End Select

        ' e00_None and any type whose CardAuthSetting was cleared above skip this block.
        If work.AuthDataType <> CAuthDeviceSetting.AuthDataTypeEnum.None AndAlso work.CardAuthSetting IsNot Nothing Then
          ' An empty CardType2 is turned into Nothing, so an empty string and a missing value
          ' reach the serializer the same way.
          If work.CardAuthSetting.CardType2 Is Nothing OrElse work.CardAuthSetting.CardType2.Length = 0 Then
            work.CardAuthSetting.CardType2 = Nothing
          End If
          ' The USB device identification is kept only for ExtraCardType_117. Calling Equals on
          ' the literal gives False when CardType is Nothing, so a missing type also clears it.
          If Not "ExtraCardType_117".Equals(work.CardAuthSetting.CardType) Then
            work.CardAuthSetting.UsbDeviceIdentification = Nothing
          End If
          ' V6.1.3 has no selection of several card types, so no ICC authentication settings are sent.
          work.IccAuthenticatonSetting = Nothing
          ' ExtraCardTypeName is cleared on every enabled card type entry before serialization.
          For Each EnableCardTypeRow As CEnableCardType In work.CardAuthSetting.EnableCardTypeList
            EnableCardTypeRow.ExtraCardTypeName = Nothing
          Next
        End If

        Dim msg As String = CXmlSerializeUtility.GetSerializedXml(work, GetType(DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting), MessageNamespace)
        ' For SSFC the discrimination code list is given an ArraySize element, and the
        ' CDiscriminationCodeinf wrapper tags around each entry are removed. For example, three
        ' codes yield "<DiscriminationCodeList><ArraySize>3</ArraySize>" followed directly by the
        ' unwrapped entries.
        If work.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Ssfc Then
          Dim arraySize As Integer = 0
          ' The count stays 0 when the attribute block, the Ssfc member or its list is missing.
          If work.CardAuthSetting.CardAuthAttributeSetting IsNot Nothing _
             AndAlso work.CardAuthSetting.CardAuthAttributeSetting.Ssfc IsNot Nothing _
             AndAlso work.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList IsNot Nothing Then
            arraySize = work.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Count
          End If
          Dim replaceString As String = "<DiscriminationCodeList><ArraySize>" & arraySize & "</ArraySize>"
          ' String.Replace changes every occurrence in the message, not only the first.
          msg = msg.Replace("<DiscriminationCodeList>", replaceString)
          msg = msg.Replace("<CDiscriminationCodeinf>", "")
          msg = msg.Replace("</CDiscriminationCodeinf>", "")
        End If
        ' A plain text replace, so every occurrence of "EnableCardType2" becomes "EnableCardType",
        ' wherever it appears in the XML.
        msg = msg.Replace("EnableCardType2", "EnableCardType")

        If Not work.CardAuthSetting Is Nothing _
           AndAlso Not work.CardAuthSetting.EnableCardTypeList Is Nothing Then
          ' Same ArraySize pattern as above: a list of 2 entries becomes
          ' "<EnableCardTypeList><ArraySize>2</ArraySize>" followed by its entries.
          Dim replaceString2 As String = "<EnableCardTypeList><ArraySize>" & work.CardAuthSetting.EnableCardTypeList.Count & "</ArraySize>"
          msg = msg.Replace("<EnableCardTypeList>", replaceString2)
        End If
        Return msg
      Catch ex As Exception
        ' Any exception in the steps above, including serialization, makes the caller receive an
        ' empty string.
        Return ""
      Finally
        ' The writer is closed whether the function returns normally or through the Catch.
        If Not stBuf Is Nothing Then
          stBuf.Close()
        End If

      End Try
    End Function

    ''' <summary>
    ''' Serializes a tracking setting after dropping limits that are switched off and copying the
    ''' function checkbox states. It then renames the root element from CTrackSetting to Track.
    ''' </summary>
    Shared Function GetTrackSettingMessage(ByVal TrackSetting As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting, ByVal MessageNamespace As String) As String
      Dim work As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting = TrackSetting.Copy
      Try
        ' A limit value is sent only while its IsLimitOn flag is set; otherwise it is cleared so
        ' it is left out of the message.
        If Not work.BoxNumberLimit.IsLimitOn Then
          work.BoxNumberLimit.Limit = Nothing
        End If
        If Not work.BwPrint.IsLimitOn Then
          work.BwPrint.Limit = Nothing
        End If
        If Not work.ColorPrint.IsLimitOn Then
          work.ColorPrint.Limit = Nothing
        End If
        If Not work.TotalPrint.IsLimitOn Then
          work.TotalPrint.Limit = Nothing
        End If
        With work.FunctionLimit
          ' チェックボックスON/OFF
          .EnablePrint = .EnablePrint2
          .EnablePrintSend = .EnablePrintSend2
          .EnableScan = .EnableScan2
          .EnableCopy = .EnableCopy2
          .EnableFaxSend = .EnableFaxSend2
        End With
        ' The rename that follows assumes msg begins with "<CTrackSetting" and ends with
        ' "</CTrackSetting>". It keeps the text between the first 14 characters and the last 16
        ' characters, so " xmlns=...>...body..." is wrapped as "<Track
        ' xmlns=...>...body...</Track>".
        Dim msg As String = CXmlSerializeUtility.GetSerializedXml(work, GetType(DataObjectV613.Device.UserAuth.Parameter.CTrackSetting), MessageNamespace)
        ' The message's element is Track, the name V6.1.3's CTrackSetting does not give itself.
        Return "<Track" & msg.Substring("<CTrackSetting".Length, msg.Length - "<CTrackSetting".Length - "</CTrackSetting>".Length) & "</Track>"
      Catch ex As Exception
        ' A failed copy, serialization or Substring call returns an empty string.
        Return ""
      Finally

      End Try
    End Function

  End Class
End Namespace
