' Holds a date and time as five free-form strings plus a nested CDateAndTimeZone offset,
' serialized under the DataObjectV53.Device.UserAuth.Parameter XML type namespace. The constructor
' sets every string to empty and creates a fresh zone. Copy and Equals rely on this, because they
' call methods on each member without checking for Nothing. Copy builds a new instance and hands
' the zone to CDateAndTimeZone.Copy, so the copy shares no mutable object with the source. Equals
' walks the same fields in the same order and passes the zone comparison to
' CDateAndTimeZone.Equals.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' DateAndTime用のクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV53.Device.UserAuth.Parameter")> _
    Public Class CDateAndTime

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor. The empty defaults also
        ''' matter to Equals, since calling String.Equals on a Nothing field would throw.
        ''' </summary>
        Public Sub New()
            'インスタンス生成時は常にデフォルト値で作成
            mYear = ""
            mMonth = ""
            mDay = ""
            mHour = ""
            mMinute = ""
            mTimeZone = New CDateAndTimeZone()
        End Sub

        ''' <summary>
        ''' コピーします.
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDateAndTime

            ' The new instance starts with its own default zone, which the copy of this instance's
            ' zone then replaces.
            Dim objInfo As New CDateAndTime
            With objInfo
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
                .Hour = Me.Hour
                .Minute = Me.Minute
                ' Copying the zone instead of assigning the reference keeps later edits to one
                ' object's TimeZone from showing in the other.
                .TimeZone = Me.TimeZone.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' すべてのプロパティーについて情報が一致するか確認します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のコピー元オブジェクトを指定します.</param>
        ''' <returns>等しいとき True, 異なるとき False</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDateAndTime) As Boolean
            ' Precondition: objInfo and its TimeZone must not be Nothing, and neither may this
            ' instance's members. Strings are compared ordinally and case-sensitively with no
            ' parsing, so Month "5" and "05" count as different.
            With objInfo
                ' Each check returns at the first mismatch, so later fields are not examined once
                ' one differs.
                If Not Me.Year.Equals(.Year) Then
                    Return False
                End If
                If Not Me.Month.Equals(.Month) Then
                    Return False
                End If
                If Not Me.Day.Equals(.Day) Then
                    Return False
                End If
                If Not Me.Hour.Equals(.Hour) Then
                    Return False
                End If
                If Not Me.Minute.Equals(.Minute) Then
                    Return False
                End If
                ' CDateAndTimeZone.Equals compares the Hour and Minute of the two zones in turn.
                If Not Me.TimeZone.Equals(.TimeZone) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Year
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Year() As String
            Get
                Return Me.mYear
            End Get
            Set(ByVal value As String)
                Me.mYear = value
            End Set
        End Property
        ''' <summary>
        ''' The value is stored exactly as set, with no range or format check. The same holds for
        ''' the other date and time parts below.
        ''' </summary>
        Private mYear As String

        ''' <summary>
        ''' Month
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Month() As String
            Get
                Return Me.mMonth
            End Get
            Set(ByVal value As String)
                Me.mMonth = value
            End Set
        End Property
        Private mMonth As String

        ''' <summary>
        ''' Day
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Day() As String
            Get
                Return Me.mDay
            End Get
            Set(ByVal value As String)
                Me.mDay = value
            End Set
        End Property
        Private mDay As String


        ''' <summary>
        ''' Hour
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Hour() As String
            Get
                Return Me.mHour
            End Get
            Set(ByVal value As String)
                Me.mHour = value
            End Set
        End Property
        Private mHour As String

        ''' <summary>
        ''' Minute
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Minute() As String
            Get
                Return Me.mMinute
            End Get
            Set(ByVal value As String)
                Me.mMinute = value
            End Set
        End Property
        Private mMinute As String


        ''' <summary>
        ''' TimeZoneValue
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TimeZone() As CDateAndTimeZone
            Get
                Return Me.mTimeZone
            End Get
            Set(ByVal value As CDateAndTimeZone)
                Me.mTimeZone = value
            End Set
        End Property
        ''' <summary>
        ''' Assigning Nothing here makes Copy and Equals raise a null reference when they call into
        ''' the zone.
        ''' </summary>
        Private mTimeZone As CDateAndTimeZone

    End Class

End Namespace
