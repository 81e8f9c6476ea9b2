' Checks that one device's data converts from V2.0 to V2.3 and back. NewAbbr and NewV20Data build
' a fixed V2.0 sample that the other converter test classes also start from, so its order, values
' and flags are what their asserts expect. Each test converts that sample up, and then does one of
' three things: converts the whole device back, converts only the address section back, or moves
' users into a prepared V2.3 collection. It then compares the fields with what the sample put in.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

''' <summary>Part 147: one device's data from V2.0 to V2.3 and back, as the SdkLibs and plug-ins call it.</summary>
Public Class V23ConvertTests

    ''' <summary>
    ''' The entry is always flagged Registered, and its send mode is only a string. Callers then set
    ''' the one mode-specific field that matches that string.
    ''' </summary>
    Friend Shared Function NewAbbr(no As String, name As String, mode As String) As V20.Address.CAbbr
        Dim abbr As New V20.Address.CAbbr
        abbr.AbbrNo = no
        abbr.Name = name
        abbr.EditFlag = V20.Common.CEnumDefine.EEditFlag.Registered
        abbr.SendConfiguration.AddressInfo.SendMode = mode
        Return abbr
    End Function

    ''' <summary>A V2.0 device: three address entries, two users, one track.</summary>
    Friend Shared Function NewV20Data() As V20.CDeviceData
        Dim data As New V20.CDeviceData
        ' Entry order is fixed: e-mail at index 0, fax at 1 and box at 2. Asserts in every test
        ' class read entries by these positions.
        Dim mail = NewAbbr("0001", "Sales", "Email")
        mail.SendConfiguration.AddressInfo.EmailMode.ToInfo = "sales@example.com"
        data.Address.AbbrCollection.Add(mail)
        Dim fax = NewAbbr("0002", "Office fax", "Fax")
        fax.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = "0123456789"
        data.Address.AbbrCollection.Add(fax)
        Dim box = NewAbbr("0003", "Scans", "Box")
        box.SendConfiguration.AddressInfo.BoxMode.BoxID = "7"
        data.Address.AbbrCollection.Add(box)

        ' Users get AuthNo "1" and "2" by their position and a password made of the name plus
        ' "-pw". Later chains check that both values survive each conversion.
        For Each name In {"alice", "bob"}
            Dim user As New V20.UserAuth.CUserInfo
            user.AuthUserSetting.UserName = name
            user.AuthUserSetting.AuthNo = If(name = "alice", "1", "2")
            user.AuthUserSetting.Password = name & "-pw"
            ' Each kind carries its own flag: entries Registered, users Appended, the track
            ' Modified. Because the flags differ, a later assert catches any flag that a converter
            ' resets or mixes up.
            user.EditFlag = V20.Common.CEnumDefine.EEditFlag.Appended
            data.Authentication.UserCollection.Add(user)
        Next

        Dim track As New V20.UserAuth.CTrackInfo
        track.TrackSetting.TrackID = "10"
        track.TrackSetting.TrackName = "Accounting"
        track.EditFlag = V20.Common.CEnumDefine.EEditFlag.Modified
        data.Authentication.TrackCollection.Add(track)
        Return data
    End Function

    <Fact>
    Public Sub DeviceDataGoesUpToV23AndBack()
        Dim v23Data As V23.CDeviceData = V20toV23.CConvertDevice.DataDataToV23(NewV20Data())

        Assert.Equal(3, v23Data.Address.AbbrCollection.Count)
        Assert.Equal("sales@example.com", v23Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        ' The fax entry was given its mode only as the string "Fax". Here the test expects the
        ' V2.3 entry to report the Fax member of the SendModeType enum.
        Assert.Equal(V23.Common.CEnumDefine.SendModeType.Fax, v23Data.Address.AbbrCollection(1).WhatIsMySendMode())
        Assert.Equal(2, v23Data.Authentication.UserCollection.Count)
        Assert.Equal("bob", v23Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        ' The Appended flag set on each V2.0 user is expected to come through as the same V2.3
        ' flag.
        Assert.Equal(V23.Common.CEnumDefine.EEditFlag.Appended, v23Data.Authentication.UserCollection(0).EditFlag)
        ' Card authentication is new in V2.3: a converted user starts without card data.
        Assert.Equal("NoExist", v23Data.Authentication.UserCollection(0).AuthUserSetting.CardAuthData)

        ' This converter's entry is named DataDataToV23, but its result is typed as V2.0 device
        ' data, and the asserts below read it as such.
        Dim back As V20.CDeviceData = V23toV20.CConvertDevice.DataDataToV23(v23Data)

        Assert.Equal(3, back.Address.AbbrCollection.Count)
        Assert.Equal("Office fax", back.Address.AbbrCollection(1).Name)
        Assert.Equal("0123456789", back.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("7", back.Address.AbbrCollection(2).SendConfiguration.AddressInfo.BoxMode.BoxID)
        ' The Registered flag on the first entry must come back unchanged after going up and down.
        Assert.Equal(V20.Common.CEnumDefine.EEditFlag.Registered, back.Address.AbbrCollection(0).EditFlag)
        Assert.Equal("alice-pw", back.Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("Accounting", back.Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal(V20.Common.CEnumDefine.EEditFlag.Modified, back.Authentication.TrackCollection(0).EditFlag)
    End Sub

    <Fact>
    Public Sub NetworkAndInternetFaxEntriesStayOutOfV20()
        Dim v23Data As V23.CDeviceData = V20toV23.CConvertDevice.DataDataToV23(NewV20Data())
        ' Three entries are appended whose send modes are Ftp, Smb and Ifax. Only their name and
        ' mode are set.
        For Each mode In {"Ftp", "Smb", "Ifax"}
            Dim abbr As New V23.Address.CAbbr
            abbr.Name = mode
            abbr.SendConfiguration.AddressInfo.SendMode = mode
            v23Data.Address.AbbrCollection.Add(abbr)
        Next

        Dim back = V23toV20.Address.CAbbr.CreateCollection(v23Data.Address.AbbrCollection)

        ' Only the three sample entries are expected back, in their original order. None of the
        ' three appended entries appears.
        Assert.Equal({"Sales", "Office fax", "Scans"}, (From a As V20.Address.CAbbr In back Select a.Name).ToArray())
    End Sub

    <Fact>
    Public Sub MoveCollectionIntoV23FillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One V2.3 slot, the start on it: the first of the two added V2.0 users fills it.
        Dim users As New V23.UserAuth.CUserInfoCollection
        ' The destination has one slot, flagged Appended, and the start index 0 is that slot,
        ' which is also the last one. The two source users are also flagged Appended.
        users.Add(New V23.UserAuth.CUserInfo With {.EditFlag = V23.Common.CEnumDefine.EEditFlag.Appended})
        ' The return value is the number moved. With two users and one slot, the expected count is
        ' 1.
        Assert.Equal(1, V20toV23.UserAuth.CUser.MoveCollection(NewV20Data().Authentication.UserCollection, users, 0))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)
    End Sub

End Class
