' Turns incoming XML for a user or a track into setting objects, and builds the counter reply XML
' for both. SetUserInfo and SetTrackInfo deserialize the message with XmlSerializer into the
' caller's CUserInfo or CTrackInfo, replace its setting object and mark it Registered.
' SetTrackInfo then runs ConvertTrackFunction, which moves any non-Boolean function-limit text
' into the matching *2 field and sets the main field to "True"; GetTrackSettingMessage copies
' those *2 fields back when the track is sent. GetUserCounter and GetTrackCounter build their
' replies by string concatenation, writing each counter list as an ArraySize element followed by
' one Counter element per item.
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth.Parameter

Namespace Utility
    Partial Public Class CMessageUtility

#Region "UserInfo関連関数"
        ''' <summary>
        ''' UserInfo要求応答用インスタンスにデータをセット
        ''' </summary>
        ''' <param name="xmlMessage">受信メッセージ(Xml)</param>
        ''' <param name="MessageNamespace">Xmlの構成を表す文字列</param>
        ''' <param name="UserInfo">UserInfo要求応答用インスタンス</param>
        ''' <returns>True、エラーの場合false</returns>
        ''' <remarks></remarks>
        Public Shared Function SetUserInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
          ByRef UserInfo As DataObjectV64s.Device.UserAuth.CUserInfo) As Boolean
            ' Xmlのデシリアライズを行う

            Dim xs As XmlSerializer = New XmlSerializer(GetType(DataObjectV64s.Device.UserAuth.Parameter.CAuthUserSetting))
            ' Deserialize throws InvalidOperationException on XML that doesn't match
            ' CAuthUserSetting; nothing here catches it, so the caller gets the exception rather
            ' than a False return.
            Dim obj As Object = xs.Deserialize(New IO.StringReader(xmlMessage))
            If obj IsNot Nothing Then
                ' Only the AuthUserSetting property of the caller's instance is replaced; every
                ' other member of UserInfo keeps whatever it held.
                UserInfo.AuthUserSetting = CType(obj, DataObjectV64s.Device.UserAuth.Parameter.CAuthUserSetting)
            Else
                ' False is returned only when deserialization yields Nothing, and UserInfo is then
                ' left untouched.
                Return False
            End If

            ' EditFlag is set only after a successful load, so a False return never changes it.
            UserInfo.EditFlag = DataObjectV64s.Device.Common.CEnumDefine.EEditFlag.Registered

            If (UserInfo.AuthUserSetting.UserName IsNot Nothing) Then
                If UserInfo.AuthUserSetting.UserName.Trim().Equals("") Then
                    'nop
                End If
            End If
            ' Guarantees a non-Nothing Password after a successful load; GetAuthUserSettingMessage
            ' treats an empty Password as the signal to drop it when IsDelPassword is True.
            If UserInfo.AuthUserSetting.Password Is Nothing Then
                UserInfo.AuthUserSetting.Password = ""
            End If
            Return True
        End Function

#End Region

#Region "TrackInfo関連関数"
        ''' <summary>
        ''' TrackInfo要求応答用インスタンスにデータをセット
        ''' </summary>
        ''' <param name="xmlMessage">受信メッセージ(Xml)</param>
        ''' <param name="MessageNamespace">Xmlの構成を表す文字列</param>
        ''' <param name="TrackInfo">TrackInfo要求応答用インスタンス</param>
        ''' <returns>True、エラーの場合false</returns>
        ''' <remarks></remarks>
        Public Shared Function SetTrackInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
          ByRef TrackInfo As DataObjectV64s.Device.UserAuth.CTrackInfo) As Boolean

            '3.0で追加された機能制限の初期化処理
            With TrackInfo.TrackSetting
                ' Needs TrackSetting and its FunctionLimit to be non-Nothing on entry, or a
                ' NullReferenceException is raised before any XML is read.
                .FunctionLimit.SetDefault()
            End With

            ' Xmlのデシリアライズを行う
            Dim xs As XmlSerializer
            ' The root override makes the serializer expect a <Track> root element instead of one
            ' named after the class; any other root throws InvalidOperationException, which is not
            ' caught here.
            xs = New XmlSerializer(GetType(DataObjectV64s.Device.UserAuth.Parameter.CTrackSetting), New XmlRootAttribute("Track"))
            Dim obj As Object = xs.Deserialize(New IO.StringReader(xmlMessage))
            If obj IsNot Nothing Then
                TrackInfo.TrackSetting = CType(obj, DataObjectV64s.Device.UserAuth.Parameter.CTrackSetting)
            Else
                ' False only when deserialization yields Nothing; EditFlag and the flag conversion
                ' are then skipped.
                Return False
            End If

            TrackInfo.EditFlag = DataObjectV64s.Device.Common.CEnumDefine.EEditFlag.Registered

            With TrackInfo.TrackSetting
                ' Must follow the assignment above because it works on the newly deserialized
                ' FunctionLimit; it prepares the five Enable* flags for GetTrackSettingMessage,
                ' which copies the *2 fields back before serializing.
                ConvertTrackFunction(.FunctionLimit)
            End With

            Return True
        End Function

        ''' <summary>
        ''' 文字列のFunctionLimitをConvertする
        ''' </summary>
        ''' <param name="oTarget"></param>
        ''' <remarks></remarks>
        Private Shared Sub ConvertTrackFunction(ByRef oTarget As DataObjectV64s.Device.UserAuth.Parameter.CFunctionLimit)
            ' bTemp only receives the parsed value; each check below looks solely at whether
            ' TryParse succeeded.
            Dim bTemp As Boolean = False
            With oTarget
                ' TryParse accepts "True" or "False" in any case with surrounding whitespace; for
                ' anything else, including Nothing, the raw text is kept in the *2 field and the
                ' main field becomes "True". Example: EnablePrint = "Limit" ends as EnablePrint2 =
                ' "Limit" and EnablePrint = "True", while EnablePrint = "false" leaves both fields
                ' unchanged. The same rule is applied to each of the five flags.
                If Boolean.TryParse(.EnablePrint, bTemp) = False Then
                    .EnablePrint2 = .EnablePrint
                    .EnablePrint = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnablePrintSend, bTemp) = False Then
                    .EnablePrintSend2 = .EnablePrintSend
                    .EnablePrintSend = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnableScan, bTemp) = False Then
                    .EnableScan2 = .EnableScan
                    .EnableScan = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnableCopy, bTemp) = False Then
                    .EnableCopy2 = .EnableCopy
                    .EnableCopy = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnableFaxSend, bTemp) = False Then
                    .EnableFaxSend2 = .EnableFaxSend
                    .EnableFaxSend = Boolean.TrueString
                End If
            End With
        End Sub

#End Region

#Region "Abbr関連関数"

#End Region

#Region "GroupAbbr関連関数"

#End Region


#Region "UserCounter要求応答用関数"
        ''' <summary>
        ''' UserCounter要求応答用Xmlを取得
        ''' </summary>
        ''' <param name="userCnt">取得したいユーザインスタンス</param>
        ''' <returns>Xmlメッセージ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetUserCounter(ByVal userCnt As DataObjectV64s.Device.UserAuth.CUserInfo) As String
            Dim msg As String = ""

            ' Element order is fixed: AuthNo, a constant UserType of User, then TotalCounterList,
            ' TotalCounterData, CopyCounterList, PrintCounterList, ScanFaxCounterList and
            ' OtherCounterList, all inside one AuthCounter element.
            msg = "<AuthCounter>"
            msg = msg & "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"
            msg = msg & "<UserType>User</UserType>"
            msg = msg & "<TotalCounterList>"
            ' Each list's ArraySize is its Count, followed by one Counter per item in list order;
            ' a list of two items gives <ArraySize>2</ArraySize> and two
            ' <Counter><Type>..</Type><Count>..</Count></Counter> blocks, and an empty list gives
            ' <ArraySize>0</ArraySize> with no Counter. A list that is Nothing raises
            ' NullReferenceException.
            msg = msg & "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1
                With userCnt.AuthCounter.TotalCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</TotalCounterList>"
            msg = msg & "<TotalCounterData>"
            ' TotalCounterData sits between the total list and the copy list and holds only the
            ' two rate values, with no ArraySize.
            msg = msg & "<Nin1TotalRate>" & userCnt.AuthCounter.TotalCounterData.Nin1TotalRate.ToString() & "</Nin1TotalRate>"
            msg = msg & "<DuplexTotalRate>" & userCnt.AuthCounter.TotalCounterData.DuplexTotalRate.ToString() & "</DuplexTotalRate>"
            msg = msg & "</TotalCounterData>"

            msg = msg & "<CopyCounterList>"
            msg = msg & "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1
                With userCnt.AuthCounter.CopyCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</CopyCounterList>"
            msg = msg & "<PrintCounterList>"
            msg = msg & "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1
                With userCnt.AuthCounter.PrintCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</PrintCounterList>"
            msg = msg & "<ScanFaxCounterList>"
            msg = msg & "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1
                With userCnt.AuthCounter.ScanFaxCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</ScanFaxCounterList>"
            msg = msg & "<OtherCounterList>"
            msg = msg & "<ArraySize>" & userCnt.AuthCounter.OtherCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.OtherCounterList.Count - 1
                With userCnt.AuthCounter.OtherCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</OtherCounterList>"
            msg = msg & "</AuthCounter>"

            Return msg
        End Function

#End Region

#Region "TrackCounter要求応答用関数"
        ''' <summary>
        ''' TrackCounter要求応答用Xmlを取得
        ''' </summary>
        ''' <param name="trackCnt">取得したいTrackインスタンス</param>
        ''' <returns>Xmlメッセージ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetTrackCounter(ByVal trackCnt As DataObjectV64s.Device.UserAuth.CTrackInfo) As String
            Dim msg As String = ""

            ' Builds the same layout as GetUserCounter, with a TrackCounter root, TrackID in place
            ' of AuthNo, a constant TrackType of Private, and OtherTrackCounterList as the last
            ' list.
            msg = "<TrackCounter>"
            msg = msg & "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>"
            msg = msg & "<TrackType>Private</TrackType>"
            msg = msg & "<TotalCounterList>"
            ' As in GetUserCounter, each list writes its Count as ArraySize before its Counter
            ' elements; an empty list yields ArraySize 0 alone, and a list that is Nothing throws.
            msg = msg & "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1
                With trackCnt.TrackCounter.TotalCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</TotalCounterList>"
            msg = msg & "<TotalCounterData>"
            msg = msg & "<Nin1TotalRate>" & trackCnt.TrackCounter.TotalCounterData.Nin1TotalRate.ToString() & "</Nin1TotalRate>"
            msg = msg & "<DuplexTotalRate>" & trackCnt.TrackCounter.TotalCounterData.DuplexTotalRate.ToString() & "</DuplexTotalRate>"
            msg = msg & "</TotalCounterData>"

            msg = msg & "<CopyCounterList>"
            msg = msg & "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
                With trackCnt.TrackCounter.CopyCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</CopyCounterList>"
            msg = msg & "<PrintCounterList>"
            msg = msg & "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
                With trackCnt.TrackCounter.PrintCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</PrintCounterList>"
            msg = msg & "<ScanFaxCounterList>"
            msg = msg & "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
                With trackCnt.TrackCounter.ScanFaxCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</ScanFaxCounterList>"
            ' The last list reads OtherTrackCounterList, not OtherCounterList, and its element
            ' name matches that property.
            msg = msg & "<OtherTrackCounterList>"
            msg = msg & "<ArraySize>" & trackCnt.TrackCounter.OtherTrackCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.OtherTrackCounterList.Count - 1
                With trackCnt.TrackCounter.OtherTrackCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</OtherTrackCounterList>"
            msg = msg & "</TrackCounter>"

            Return msg
        End Function

#End Region

    End Class
End Namespace
