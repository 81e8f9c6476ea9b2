' Holds the settings of one header or footer line: a free text string plus five nested objects for
' distribution count, date, user authentication ID, serial number and job number. Field
' initializers create every nested object, so a new instance has none of them set to Nothing. Copy
' and Equals go through the same six properties in the same order and rely on each nested type's
' own Copy and Equals. A new property therefore has to be added to both methods.
Option Explicit On 
Option Strict On
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' XmlSerializer uses this namespace for the type, so XML already written depends on the
    ''' namespace staying the same.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CHeaderFooter
        ''' <summary>文字列</summary>
        Private myStringCharacter As String = ""
        ''' <summary>宛先部数</summary>
        Private myDistributionNumber As New CDistributionNumber
        ''' <summary>日付</summary>
        Private myDateTime As New CDateTime
        ''' <summary>ユーザー認証ID</summary>
        Private myUserTrackName As New CUserTrackName
        ''' <summary>シリアル番号</summary>
        Private mySerialNumber As New CSerialNumber
        ''' <summary>ジョブ番号</summary>
        Private myJobNumber As New CJobNumber

        ''' <summary>文字列</summary>
        Public Property StringCharacter() As String
            Get
                Return myStringCharacter
            End Get
            Set(ByVal Value As String)
                myStringCharacter = Value
            End Set
        End Property
        ''' <summary>宛先部数</summary>
        Public Property DistributionNumber() As CDistributionNumber
            Get
                Return myDistributionNumber
            End Get
            Set(ByVal Value As CDistributionNumber)
                myDistributionNumber = Value
            End Set
        End Property
        ''' <summary>日付</summary>
        Public Property DateTime() As CDateTime
            Get
                Return myDateTime
            End Get
            Set(ByVal Value As CDateTime)
                myDateTime = Value
            End Set
        End Property
        ''' <summary>ユーザー認証ID</summary>
        Public Property UserTrackName() As CUserTrackName
            Get
                Return myUserTrackName
            End Get
            Set(ByVal Value As CUserTrackName)
                myUserTrackName = Value
            End Set
        End Property
        ''' <summary>シリアル番号</summary>
        Public Property SerialNumber() As CSerialNumber
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As CSerialNumber)
                mySerialNumber = Value
            End Set
        End Property
        ''' <summary>ジョブ番号</summary>
        Public Property JobNumber() As CJobNumber
            Get
                Return myJobNumber
            End Get
            Set(ByVal Value As CJobNumber)
                myJobNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to build the object while reading
        ''' XML; the field initializers already supply the defaults.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>全てのプロパティをコピーする</summary>
        Public Function Copy() As CHeaderFooter
            ' Strings are assigned directly. Each nested property gets the result of that object's
            ' Copy rather than the same reference.
            Dim [myClass] As New CHeaderFooter
            With [myClass]
                .StringCharacter = StringCharacter
                .DistributionNumber = DistributionNumber.Copy
                .DateTime = DateTime.Copy
                .UserTrackName = UserTrackName.Copy
                .SerialNumber = SerialNumber.Copy
                .JobNumber = JobNumber.Copy
            End With
            Return [myClass]
        End Function
        ''' <summary>全てのプロパティを比較する（オーバーロード）</summary>
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooter) As Boolean
            ' objInfo must not be Nothing. No property on either side may be Nothing either, or
            ' the first access raises NullReferenceException.
            Dim obj As CHeaderFooter = objInfo

            ' String.Equals is ordinal and case-sensitive, so "abc" and "ABC" count as different.
            If StringCharacter.Equals(obj.StringCharacter) = False Then Return False
            ' Nested objects are compared through their own Equals, and the method returns at the
            ' first mismatch.
            If DistributionNumber.Equals(obj.DistributionNumber) = False Then Return False
            If DateTime.Equals(obj.DateTime) = False Then Return False
            If UserTrackName.Equals(obj.UserTrackName) = False Then Return False
            If SerialNumber.Equals(obj.SerialNumber) = False Then Return False
            If JobNumber.Equals(obj.JobNumber) = False Then Return False

            Return True
        End Function

    End Class
End Namespace
