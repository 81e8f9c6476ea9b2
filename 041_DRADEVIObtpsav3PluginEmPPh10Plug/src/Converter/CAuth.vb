' Parses the device's auth data text into a CAuthentication in a single pass. FileToDataObject
' walks the text line by line and lets each '#' line choose the current section. It splits the
' other lines on tabs and hands them, by section, to SetSetting, GetUser or GetTrack, which map
' fields by fixed position. The object is filled in place, so on a False result it may already
' hold the lines read before the failure.
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common

Namespace Converter

    ''' <summary>
    ''' The device's auth data text (the layout CSuperSequence writes: "#Auth_Version", its version,
    ''' "#Auth_Setting" with 31 fields, then the "#Auth_User" rows of 24 and the "#Auth_Group" rows of
    ''' 18 fields, each field ended by a tab) read into the data object.
    ''' </summary>
    Public Class CAuth

        ''' <summary>
        ''' Fills objAuthentication from strDeviceData and returns the auth version in
        ''' strDeviceVersion. False when the version or the settings are missing or a line has
        ''' fewer fields than its section needs. Users and groups read are Registered.
        ''' </summary>
        Public Shared Function FileToDataObject(ByVal strDeviceData As String, _
                ByVal objAuthentication As CAuthentication, _
                ByRef strDeviceVersion As String) As Boolean
            ' The current section header. Lines before the first header, or under a header not
            ' matched below, are skipped.
            Dim strSection As String = ""
            Dim bolSetting As Boolean = False
            strDeviceVersion = ""
            ' vbCrLf is listed first so that a CRLF ending splits only once. RemoveEmptyEntries
            ' drops blank lines, so they never reach a section.
            For Each strLine As String In strDeviceData.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                If strLine.StartsWith("#") Then
                    strSection = strLine
                    Continue For
                End If
                ' Every field ends with a tab, so a line of n fields splits into n + 1 parts with
                ' the last one empty. The checks below only need at least n; for example, a
                ' 24-field user row gives 25 parts and passes, and extra parts are ignored.
                Dim f As String() = strLine.Split(CChar(vbTab))
                Select Case strSection
                    Case "#Auth_Version"
                        ' Each version line overwrites the previous one, so only the last line
                        ' under the header counts.
                        strDeviceVersion = strLine
                        objAuthentication.AuthVersion = strLine
                    Case "#Auth_Setting"
                        ' A short line ends the parse at once with False; rows added before it
                        ' stay in the collections.
                        If f.Length < 31 Then Return False
                        ' A second settings line overwrites the values of the first.
                        SetSetting(f, objAuthentication)
                        bolSetting = True
                    Case "#Auth_User"
                        If f.Length < 24 Then Return False
                        objAuthentication.UserCollection.Add(GetUser(f))
                    Case "#Auth_Group"
                        If f.Length < 18 Then Return False
                        ' Group rows fill TrackCollection.
                        objAuthentication.TrackCollection.Add(GetTrack(f))
                End Select
            Next
            ' True only when a non-empty version and at least one settings line were read; users
            ' and groups are optional. Example: text with '#Auth_Version' and '#Auth_User' rows
            ' but no '#Auth_Setting' gives False, even though the users were added.
            Return strDeviceVersion <> "" AndAlso bolSetting
        End Function

        ''' <summary>
        ''' Fields are not stored in order. Fields 0 to 8 and 20 to 30 go to the auth settings, and
        ''' fields 9 to 19 in between go to the server settings, so a layout change means
        ''' renumbering both blocks.
        ''' </summary>
        Private Shared Sub SetSetting(ByVal f As String(), ByVal objAuthentication As CAuthentication)
            With objAuthentication.AuthSetting
                .UserMode.DoUserSetting = f(0)
                .TrackMode.DoTrackSetting = f(1)
                .TrackMode.AuthType = f(2)
                .CommonMode.LimitAction = f(3)
                .UserMode.AssignedAuthUser = f(4)
                .TrackMode.WithUserAuthentication = f(5)
                .CommonMode.NoAuthPrintOn = f(6)
                .CommonMode.EnableScanNoAuth = f(7)
                .UserMode.AuthType = f(8)
                .UserMode.ListOn = f(20)
                .CommonMode.PublicUser = f(21)
                With .CommonMode.PublicUserSetting
                    .EnableColorPrint = f(22)
                    .EnableBwPrint = f(23)
                    .EnableColorSend = f(24)
                    .EnableCopy = f(25)
                    .EnableScan = f(26)
                    .EnableFaxSend = f(27)
                    .EnableBox = f(28)
                    .EnablePrint = f(29)
                    .EnablePrintSend = f(30)
                End With
            End With
            With objAuthentication.ServerSetting
                .ServerType = f(9)
                .NtlmDomain = f(10)
                .NdsTree = f(11)
                .NdsContext = f(12)
                .ActiveDirectory = f(13)
                .EnableCopy = f(14)
                .EnableScan = f(15)
                .EnableFaxSend = f(16)
                .EnableBox = f(17)
                .EnablePrint = f(18)
                .EnablePrintSend = f(19)
            End With
        End Sub

        ''' <summary>
        ''' Maps a 24-field user row by position. Fields 0 to 4 are identity and 0 to 13 hold the
        ''' function limits from 5. Fields 14 to 22 hold LimitOn, Limit and Counter for TotalPrint,
        ''' ColorPrint and BwPrint.
        ''' </summary>
        Private Shared Function GetUser(ByVal f As String()) As CUserInfo
            Dim objUser As New CUserInfo()
            With objUser
                .ID = f(0)
                .Name = f(1)
                .Password = f(2)
                .Address = f(3)
                .TrackID = f(4)
                .FunctionLimit.EnableCopy = f(5)
                .FunctionLimit.EnableScan = f(6)
                .FunctionLimit.EnableFaxSend = f(7)
                .FunctionLimit.EnableBox = f(8)
                .FunctionLimit.EnablePrint = f(9)
                .FunctionLimit.EnablePrintSend = f(10)
                .FunctionLimit.EnableColorPrint = f(11)
                .FunctionLimit.EnableBwPrint = f(12)
                .FunctionLimit.EnableColorSend = f(13)
                .TotalPrint.LimitOn = f(14)
                .TotalPrint.Limit = f(15)
                .TotalPrint.Counter = f(16)
                .ColorPrint.LimitOn = f(17)
                .ColorPrint.Limit = f(18)
                .ColorPrint.Counter = f(19)
                .BwPrint.LimitOn = f(20)
                .BwPrint.Limit = f(21)
                .BwPrint.Counter = f(22)
                .ExecuteCounterClear = f(23)
                .EditFlag = CEnumDefine.EEditFlag.Registered
            End With
            Return objUser
        End Function

        ''' <summary>
        ''' Uses the same scheme as GetUser but with 18 fields and only four function limits, so the
        ''' print counters start at 8 instead of 14.
        ''' </summary>
        Private Shared Function GetTrack(ByVal f As String()) As CTrackInfo
            Dim objTrack As New CTrackInfo()
            With objTrack
                .ID = f(0)
                .Name = f(1)
                .Password = f(2)
                .TrackInfo = f(3)
                .FunctionLimit.EnablePrint = f(4)
                .FunctionLimit.EnableColorPrint = f(5)
                .FunctionLimit.EnableBwPrint = f(6)
                .FunctionLimit.EnableColorSend = f(7)
                .TotalPrint.LimitOn = f(8)
                .TotalPrint.Limit = f(9)
                .TotalPrint.Counter = f(10)
                .ColorPrint.LimitOn = f(11)
                .ColorPrint.Limit = f(12)
                .ColorPrint.Counter = f(13)
                .BwPrint.LimitOn = f(14)
                .BwPrint.Limit = f(15)
                .BwPrint.Counter = f(16)
                .ExecuteCounterClear = f(17)
                .EditFlag = CEnumDefine.EEditFlag.Registered
            End With
            Return objTrack
        End Function

    End Class

End Namespace
