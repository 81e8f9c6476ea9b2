Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' CDateTimeSetting Class
    ''' This Class is Common Perm Data class.
    ''' This Class have following properties. 
    ''' ComDateTime  : mapped to common_dateTime(CommonTime)
    ''' SummerTime   : mapped to common_dateTime/summerTime(SummerTime)
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class CDateTimeSetting

#Region " Member Variable "
        ' Common Date Time
        Private myComDateTime As CCommonTime                        ' Date and Time
        ' Summer Time
        Private mySummerTime As CSummerTime                         ' Summer Time
#End Region

#Region " Property "
        ''' <summary>
        ''' ComDateTime Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ComDateTime() As CCommonTime
            Get
                Return myComDateTime
            End Get
            Set(ByVal Value As CCommonTime)
                myComDateTime = Value
            End Set
        End Property

        ''' <summary>
        ''' SummerTime Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SummerTime() As CSummerTime
            Get
                Return mySummerTime
            End Get
            Set(ByVal Value As CSummerTime)
                mySummerTime = Value
            End Set
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both parts start as new objects, so Copy, Equals and Update can call into them
            ' without a Nothing check. Storing Nothing through a setter makes those calls throw.
            myComDateTime = New CCommonTime
            mySummerTime = New CSummerTime
        End Sub
#End Region

#Region " Method "
        ''' <summary>
        ''' Copy Method.
        ''' </summary>
        ''' <returns>Self Instance</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDateTimeSetting
            ' The constructor's fresh parts on the new instance are replaced below by copies of
            ' this object's parts, each made by its own Copy.
            Dim dstObj As New CDateTimeSetting
            With dstObj
                ' Set Date Time
                .ComDateTime = Me.ComDateTime.Copy()
                ' Set Summer Time
                .SummerTime = Me.SummerTime.Copy()
            End With
            Return dstObj
        End Function

        ''' <summary>
        ''' Use to compare this object with object from parameter.
        ''' </summary>
        ''' <param name="objInfo">Object instance</param>
        ''' <returns>True is equal, False is not equal</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            ' initialize value
            Dim myObj As CDateTimeSetting = objInfo

            ' compare all property of this object with objInfo.
            If Not Me.ComDateTime.Equals(myObj.ComDateTime) Then Return False
            ' objInfo must not be Nothing, because both checks read its members. The first
            ' difference returns False. This is an Overloads, not an override of Object.Equals, so
            ' a call through an Object reference still compares references.
            If Not Me.SummerTime.Equals(myObj.SummerTime) Then Return False

            myObj = Nothing
            Return True
        End Function

#End Region

#Region " Update Method "
        ''' <summary>
        ''' Main board's date and time is updated.
        ''' </summary>
        ''' <param name="_DateTime"></param>
        ''' <remarks></remarks>
        Public Sub Update(ByVal _DateTime As DateTime)
            ' Only year, month, day, hour and minute are written, each as an unpadded decimal
            ' string: month 3 becomes "3" and minute 5 becomes "5". Seconds and SummerTime are
            ' left unchanged. The DateTime is used as given, with no time zone conversion.
            Me.ComDateTime.Year = _DateTime.Year.ToString
            Me.ComDateTime.Month = _DateTime.Month.ToString
            Me.ComDateTime.Day = _DateTime.Day.ToString
            Me.ComDateTime.Hour = _DateTime.Hour.ToString
            Me.ComDateTime.Minute = _DateTime.Minute.ToString
        End Sub
#End Region

    End Class
End Namespace
