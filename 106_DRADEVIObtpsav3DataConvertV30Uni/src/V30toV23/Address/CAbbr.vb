' Converts V30 abbreviated-address entries into V23 ones, either by building a new V23 collection
' or by overwriting existing V23 entries flagged Modified. Both collection paths drop entries
' whose send mode is Printer, IntegratedServer or UniversalSend, using IsEnableSendMode. Both hand
' the field-by-field copy to ConvertItem, which allocates a destination only when it is given
' Nothing. ConvertItem copies the send and fax configuration trees and maps the edit flag through
' CCommon.GetEditFlag. String resolution flags are turned into Booleans by ChengeBoolean.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Common
Namespace V30toV23.Address
Public Class CAbbr

#Region "Functions"

    ''' <summary>
    ''' Abbr Create Collection from 30 to 23
    ''' </summary>
    ''' <param name="sourceList">V30 Source</param>
    ''' <returns>CAbbrCollection23</returns>
    ''' <remarks>from 30 to 23</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection

        ' The result holds only entries that pass the send-mode filter, in source order, so its
        ' indexes need not line up with the source's; an empty source gives an empty collection.
        Dim ConvertedList As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
        For Each source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(source) Then
                ' Passing Nothing makes ConvertItem allocate a fresh V23 object, so no existing
                ' destination entry is touched here.
                ConvertedList.Add(ConvertItem(source, Nothing))
            Else
                Continue For
            End If
        Next
        Return ConvertedList

    End Function

    ''' <summary>
    ''' Abbr Move Collection from 30 to 23
    ''' </summary>
    ''' <param name="sourceList">V30 Source</param>
    ''' <param name="destList">V23 Source</param>
    ''' <param name="intStartIndex">Start Index</param>
    ''' <returns>Number Convert Item</returns>
    ''' <remarks>from 30 to 23</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' Loop index over destList for the first pass.
        Dim intCountItem1 As Integer
        ' Grows one slot per Modified destination entry found and stays Nothing when none is
        ' found.
        Dim intCountItem2() As Integer = Nothing
        Dim intResult As Integer = 0
        ' Number of writable destination slots found in the first pass.
        Dim intCountConvert As Integer = 0
        ' Number of source entries already written, which is also the next slot to fill.
        Dim intCount As Integer = 0

        With destList
            ' When intStartIndex is beyond the last index of destList, nothing is converted
            ' and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                ' First pass: record the destList index of every entry from intStartIndex onward
                ' whose flag is Modified. For example, flags [Modified, X, Modified, Modified]
                ' with intStartIndex 1 give intCountItem2 = {2, 3} and intCountConvert = 2.
                For intCountItem1 = intStartIndex To .Count - 1
                    Select Case .Item(intCountItem1).EditFlag
                        Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve resizes the array to intCountConvert + 1 elements and
                            ' keeps the indexes already stored.
                            ReDim Preserve intCountItem2(intCountConvert)
                            intCountItem2(intCountConvert) = intCountItem1
                            intCountConvert += 1
                    End Select
                Next
                ' With no Modified slot there is nowhere to write, so the source is not scanned
                ' and 0 is returned.
                If intCountConvert > 0 Then
                    ' Second pass: source entries flagged Appended or Modified whose send mode is
                    ' enabled are written, in order, into the recorded slots. Pairing is by
                    ' position only, not by AbbrNo.
                    For Each source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The intCount check stops writes once every slot is used; further
                                ' eligible sources are dropped. For example, three eligible
                                ' sources and two slots write the first two and return 2.
                                If IsEnableSendMode(source) AndAlso intCount < intCountConvert Then
                                    ' The destination item is not Nothing, since its EditFlag was
                                    ' already read, so ConvertItem overwrites that existing object
                                    ' instead of allocating one.
                                    ConvertItem(source, destList.Item(intCountItem2(intCount)))
                                    intCount += 1
                                Else
                                    Continue For
                                End If
                        End Select
                    Next
                End If
            End If
        End With
        ' Result is the number of destination entries overwritten, never more than
        ' intCountConvert.
        intResult = intCount
        Return intResult
    End Function

    ''' <summary>
    ''' Convert SendMode from 30 to 23
    ''' </summary>
    ''' <param name="source">V30 Source</param>
    ''' <returns>SendMode</returns>
    ''' <remarks>from 30 to 23</remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As Boolean
        ' Only these three send modes are rejected; every other value, including any not listed
        ' here, counts as enabled.
        Select Case source.WhatIsMySendMode
            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.Printer, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.IntegratedServer, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.UniversalSend
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Abbr Convert Single item from 30 to 23
    ''' </summary>
    ''' <param name="source">V30 source</param>
    ''' <param name="dest">V23 dest</param>
    ''' <returns>CAbbr23</returns>
    ''' <remarks>from 30 to 23</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr

        ' A new object is assigned through the ByRef parameter, so the caller's variable also
        ' refers to it afterwards.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
        End If

        With dest
            ' Top-level fields are copied as is; nested groups below are written into the
            ' destination's existing sub-objects, and this method creates none of them.
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ''''''''''''' create New Send Configuration'''''
            With .SendConfiguration
                '''''''' SendGroup ''''''''
                .SendGroup = source.SendConfiguration.SendGroup

                '''''''' NotificationMode ''''''''
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With

                '''''''' EmailInfo ''''''''
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With

                ' Copied between the NotificationMode/EmailInfo groups and the AddressInfo group,
                ' at the SendConfiguration level.
                .TargetAddressType = source.SendConfiguration.TargetAddressType

                With .AddressInfo
                    '''''''' AddressMode ''''''''
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    '''''''' EmailMode ''''''''
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    '''''''' FtpServerMode ''''''''
                    With .FtpServerMode
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        ' Credentials are copied as plain values with no transformation.
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                    End With

                    '''''''' SmbMode ''''''''
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    '''''''' BoxMode ''''''''
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    '''''''' FaxMode '''''
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With

                    '''''''' IfaxMode ''''''''
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With

                    '''''''' SipFaxMode ''''''''
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    '''''''' IPAddressFaxMode ''''''''
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    ' This AbbrNo belongs to AddressInfo and is copied separately from the entry's
                    ' own top-level AbbrNo.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                End With
            End With

            '''''''' create fax configuration '''''
            With .FaxConfiguration
                '''''''''''''''''' Network Fax Mode ''''''''''''''''''''''
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                '''''''''''''''''' Fax Common Mode ''''''''''''''''''''''
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    '''''' CommLine '''''''''
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                    '''''' InOutSide ''''''
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With

                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                End With

                '''''''''''''''''' Fax Send Mode ''''''''''''''''''''''
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With

                '''''''''''''''''' Ifax Send Mode ''''''''''''''''''''''
                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        '''Resolution Capability '''
                        With .ResolutionCapability
                            ' V30 holds these resolution flags as strings while V23 holds
                            ' Booleans, so each passes through ChengeBoolean; an empty string
                            ' becomes False.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        ''' Paper Capability '''
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With

                        ''' Compression '''
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With
            End With

            '''''' Edit FLag '''''' 
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

        End With

        ' Returns the same instance as dest, whether it was passed in or created above.
        Return dest
    End Function
    ''' <summary>
    ''' Utility Change String To Boolean
    ''' </summary>
    ''' <param name="strParam">String value</param>
    ''' <returns>boolean</returns>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' VB's string = operator treats Nothing as equal to "", so both a missing and an empty
        ' value give False.
        If strParam = "" Then
            Return False
        Else
            ' Relies on implicit String-to-Boolean conversion: "True"/"False" in any case and
            ' numeric text (nonzero gives True) convert, and any other text throws
            ' InvalidCastException.
            Return strParam
        End If
    End Function
#End Region


End Class
End Namespace
