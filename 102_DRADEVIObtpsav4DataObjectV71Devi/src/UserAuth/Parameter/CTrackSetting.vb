' Holds the settings of one track and serializes them as the XML type "Track". These cover
' identity strings, password settings, print counter limits, color-send and box-count limits,
' account stop, box settings, function limits and copy and scan custom patterns. New fills every
' field and creates each nested object. Copy and Equals visit the same members in the same order
' and delegate nested objects to their own Copy and Equals. Typed helpers read the string fields:
' IsAccountStop maps On/Off to a Boolean, DispTrackID pads a numeric ID and
' GetFunctionLimitTriStatus summarizes five function-limit settings.
Imports System.Xml.Serialization


Namespace UserAuth.Parameter

    ''' <summary>
    ''' Trackが保持する情報
    ''' </summary>
    ''' <remarks>Named Track, as the device's track list (AppReqGetTrackSetting) names it, which SdkLib 163
    ''' reads into it.</remarks>
    <XmlType("Track")> _
    Public Class CTrackSetting

        Private myTrackID As String
        Private myTrackType As String
        Private myTrackName As String
        Private myTrackInfo As String
        Private myEnableTrackPassword As String
        Private myTrackPassword As String
        Private myTotalPrint As CTotalPrint
        Private myBwPrint As CBwPrint
        Private myColorPrint As CColorPrint
        Private myColorSend As CTrackColorSend
        Private myBoxNumberLimit As CTrackBoxLimit
        Private myAccountStop As String
        Private myNumberOfBox As String
        Private myFunctionLimit As CFunctionLimit
        ''' <summary>
        ''' New and SetDefault both set this to BoxOperation_Public.
        ''' </summary>
        Private myBoxOperation As String
        Private myCopyCustomPattern As CAuthCustomPattern
        Private myScanCustomPattern As CAuthCustomPattern

        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal value As String)
                myTrackID = value
            End Set
        End Property

        Public Property TrackType() As String
            Get
                Return myTrackType
            End Get
            Set(ByVal value As String)
                myTrackType = value
            End Set
        End Property

        Public Property TrackName() As String
            Get
                Return myTrackName
            End Get
            Set(ByVal value As String)
                myTrackName = value
            End Set
        End Property

        Public Property TrackInfo() As String
            Get
                Return myTrackInfo
            End Get
            Set(ByVal value As String)
                myTrackInfo = value
            End Set
        End Property

        Public Property EnableTrackPassword() As String
            Get
                Return myEnableTrackPassword
            End Get
            Set(ByVal value As String)
                myEnableTrackPassword = value
            End Set
        End Property

        Public Property TrackPassword() As String
            Get
                Return myTrackPassword
            End Get
            Set(ByVal value As String)
                myTrackPassword = value
            End Set
        End Property

        Public Property TotalPrint() As CTotalPrint
            Get
                Return myTotalPrint
            End Get
            Set(ByVal value As CTotalPrint)
                myTotalPrint = value
            End Set
        End Property

        Public Property BwPrint() As CBwPrint
            Get
                Return myBwPrint
            End Get
            Set(ByVal value As CBwPrint)
                myBwPrint = value
            End Set
        End Property

        Public Property ColorPrint() As CColorPrint
            Get
                Return myColorPrint
            End Get
            Set(ByVal value As CColorPrint)
                myColorPrint = value
            End Set
        End Property

        Public Property ColorSend() As CTrackColorSend
            Get
                Return myColorSend
            End Get
            Set(ByVal value As CTrackColorSend)
                myColorSend = value
            End Set
        End Property

        Public Property BoxNumberLimit() As CTrackBoxLimit
            Get
                Return myBoxNumberLimit
            End Get
            Set(ByVal value As CTrackBoxLimit)
                myBoxNumberLimit = value
            End Set
        End Property

        Public Property AccountStop() As String
            Get
                Return myAccountStop
            End Get
            Set(ByVal value As String)
                myAccountStop = value
            End Set
        End Property

        Public Property NumberOfBox() As String
            Get
                Return myNumberOfBox
            End Get
            Set(ByVal value As String)
                myNumberOfBox = value
            End Set
        End Property

        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return myFunctionLimit
            End Get
            Set(ByVal value As CFunctionLimit)
                myFunctionLimit = value
            End Set
        End Property

        Public Property BoxOperation() As String
            Get
                Return myBoxOperation
            End Get
            Set(ByVal value As String)
                myBoxOperation = value
            End Set
        End Property

        <XmlElement(ElementName:="CopyCustomPattern")> _
        Public Property CopyCustomPattern() As CAuthCustomPattern
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal value As CAuthCustomPattern)
                myCopyCustomPattern = value
            End Set
        End Property

        <XmlElement(ElementName:="ScanCustomPattern")> _
        Public Property ScanCustomPattern() As CAuthCustomPattern
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal value As CAuthCustomPattern)
                myScanCustomPattern = value
            End Set
        End Property

        ''' <summary>
        ''' Every nested object is created here, so Copy, Equals and SetDefault can call into them
        ''' on a new instance. TrackType starts as "Private", EnableTrackPassword as "True",
        ''' AccountStop as FUNC_OFF and NumberOfBox as "0".
        ''' </summary>
        Public Sub New()
            myTrackID = ""
            myTrackType = "Private"
            myTrackName = ""
            myTrackInfo = ""
            myEnableTrackPassword = "True"
            myTrackPassword = ""
            'V10用カウンタ集計制限 ADD Start -------------------------
            myTotalPrint = New CTotalPrint
            myBwPrint = New CBwPrint
            myColorPrint = New CColorPrint
            'V10用カウンタ集計制限 ADD End ---------------------------
            myColorSend = New CTrackColorSend
            myBoxNumberLimit = New CTrackBoxLimit
            myAccountStop = FUNC_OFF
            myNumberOfBox = "0"
            myFunctionLimit = New CFunctionLimit
            myBoxOperation = BoxOperation_Public
            '//CT_101 ADD START//
            myCopyCustomPattern = New CAuthCustomPattern
            myScanCustomPattern = New CAuthCustomPattern
            '//CT_101 ADD End//

        End Sub

        ''' <summary>コピー生成</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackSetting
            ' Strings are assigned directly, which is enough because .NET strings are immutable.
            ' Each nested object goes through its own Copy rather than being assigned by
            ' reference.
            Dim Info As New CTrackSetting
            With Info
                .TrackID = TrackID
                .TrackType = TrackType
                .TrackName = TrackName
                .TrackInfo = TrackInfo
                .EnableTrackPassword = EnableTrackPassword
                .TrackPassword = TrackPassword
                'V10用カウンタ集計制限 ADD Start -------------------------
                .TotalPrint = TotalPrint.Copy
                .BwPrint = BwPrint.Copy
                .ColorPrint = ColorPrint.Copy
                'V10用カウンタ集計制限 ADD End ---------------------------
                .ColorSend = ColorSend.Copy
                .BoxNumberLimit = BoxNumberLimit.Copy
                .AccountStop = AccountStop
                .NumberOfBox = NumberOfBox
                .FunctionLimit = FunctionLimit.Copy
                .BoxOperation = BoxOperation
                '//CT_101 ADD START//
                .CopyCustomPattern = CopyCustomPattern.Copy
                .ScanCustomPattern = ScanCustomPattern.Copy
                '//CT_101 ADD End//
            End With
            Return Info
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTrackSetting) As Boolean
            ' objInfo and every member on this side must not be Nothing. Strings are compared with
            ' String.Equals, which is ordinal and case-sensitive, so an AccountStop of "on"
            ' differs from "On" here even though IsAccountStop reads both as True.
            With objInfo
                If Not TrackID.Equals(.TrackID) Then Return False
                If Not TrackType.Equals(.TrackType) Then Return False
                If Not TrackName.Equals(.TrackName) Then Return False
                If Not TrackInfo.Equals(.TrackInfo) Then Return False
                If Not EnableTrackPassword.Equals(.EnableTrackPassword) Then Return False
                If Not TrackPassword.Equals(.TrackPassword) Then Return False
                If Not TotalPrint.Equals(.TotalPrint) Then Return False
                If Not BwPrint.Equals(.BwPrint) Then Return False
                If Not ColorPrint.Equals(.ColorPrint) Then Return False
                If Not ColorSend.Equals(.ColorSend) Then Return False
                If Not BoxNumberLimit.Equals(.BoxNumberLimit) Then Return False
                If Not AccountStop.Equals(.AccountStop) Then Return False
                If Not NumberOfBox.Equals(.NumberOfBox) Then Return False
                If Not FunctionLimit.Equals(.FunctionLimit) Then Return False
                If Not BoxOperation.Equals(.BoxOperation) Then Return False
                '//CT_101 ADD START//
                If Not CopyCustomPattern.Equals(.CopyCustomPattern) Then Return False
                If Not ScanCustomPattern.Equals(.ScanCustomPattern) Then Return False
                '//CT_101 ADD End//
                Return True
            End With
        End Function

        ''' <summary>
        ''' This is the width that DispTrackID pads a numeric track ID to.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4

#Region "Function_Limit"
        ''' <summary>
        ''' These are the three results of GetFunctionLimitTriStatus.
        ''' </summary>
        Public Enum LimitTryStatus
            AllEnable
            PartlyDisable
            AllDisable
        End Enum

        ''' <summary>
        ''' 機能制限の個別無効かを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetFunctionLimitTriStatus() As LimitTryStatus
            ' Only the five settings named with a trailing 2 are tested. Each must be exactly
            ' "All" for AllEnable, or exactly FUNC_OFF for AllDisable. Any mix, such as four "All"
            ' and one "Off", gives PartlyDisable, as does a value that is neither.
            Dim objInfo As CTrackSetting = Me
            With objInfo
                '全てAll
                If .FunctionLimit.EnablePrint2 = "All" AndAlso _
                   .FunctionLimit.EnablePrintSend2 = "All" AndAlso _
                   .FunctionLimit.EnableScan2 = "All" AndAlso _
                   .FunctionLimit.EnableCopy2 = "All" AndAlso _
                   .FunctionLimit.EnableFaxSend2 = "All" Then
                    Return LimitTryStatus.AllEnable

                    '全てDisable
                ElseIf .FunctionLimit.EnablePrint2 = FUNC_OFF AndAlso _
                  .FunctionLimit.EnablePrintSend2 = FUNC_OFF AndAlso _
                  .FunctionLimit.EnableScan2 = FUNC_OFF AndAlso _
                  .FunctionLimit.EnableCopy2 = FUNC_OFF AndAlso _
                  .FunctionLimit.EnableFaxSend2 = FUNC_OFF Then
                    Return LimitTryStatus.AllDisable

                Else
                    Return LimitTryStatus.PartlyDisable
                End If

            End With
        End Function

#End Region

#Region "AccountStop"

        ''' <summary>On/Off</summary>
        ''' <remarks></remarks>
        Public Const FUNC_ON As String = "On"

        ''' <summary>
        ''' FUNC_OFF is the AccountStop value set by New and SetDefault, and the value
        ''' GetFunctionLimitTriStatus treats as disabled.
        ''' </summary>
        Public Const FUNC_OFF As String = "Off"

        <XmlIgnore()> _
        Public Property IsAccountStop() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty AccountStop is rewritten to
                ' FUNC_OFF. After one read, the AccountStop property and Equals see "Off" instead.
                If myAccountStop Is Nothing OrElse _
                    myAccountStop.Length = 0 Then
                    myAccountStop = FUNC_OFF
                End If
                ' The comparison ignores case, so "ON" or "on" reads as True and any other text
                ' reads as False. The setter always writes the exact FUNC_ON or FUNC_OFF spelling.
                If myAccountStop.ToUpper.Equals(FUNC_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myAccountStop = FUNC_ON
                Else
                    myAccountStop = FUNC_OFF
                End If
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Nested objects are reset in place through their own SetDefault, so references handed out
        ''' earlier see the reset, and none of them may be Nothing. EnableTrackPassword and the two
        ''' custom patterns are left untouched. TrackType becomes "" rather than the "Private" set
        ''' by New.
        ''' </summary>
        Public Sub SetDefault()
            myTrackID = ""
            myTrackType = ""
            myTrackName = ""
            myTrackInfo = ""
            myTrackPassword = ""
            myTotalPrint.SetDefault()
            myBwPrint.SetDefault()
            myColorPrint.SetDefault()
            myColorSend.SetDefault()
            myBoxNumberLimit.SetDefault()
            myAccountStop = FUNC_OFF
            myNumberOfBox = "0"
            myFunctionLimit.SetDefault()
            myBoxOperation = BoxOperation_Public
        End Sub

        <XmlIgnore()> _
        Public ReadOnly Property DispTrackID() As String
            Get
                ' IsNumeric decides the result. "12" gives "0012", "12345" stays "12345" because
                ' PadLeft never truncates, and "abc" gives "".
                If IsNumeric(myTrackID) Then
                    Return myTrackID.PadLeft(LENGTH_NUMBER, "0"c)
                End If
                Return ""
            End Get
        End Property

        Public Const BoxOperation_Public As String = "Public"

        Public Const BoxOperation_Delete As String = "Delete"
    End Class
End Namespace
