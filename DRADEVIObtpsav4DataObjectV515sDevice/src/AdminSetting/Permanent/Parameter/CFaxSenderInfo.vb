' Describes one fax sender slot: an Entry flag kept as Boolean text, an Index and a Name. IsEntry
' converts the flag to and from Boolean, and IsDefault matches Index numerically against a given
' number string. SetDefault clears the slot but keeps its Index.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter

Namespace AdminSetting.Permanent.Parameter

    Public Class CFaxSenderInfo
        Private myEntry As String
        Private myIndex As String
        Private myName As String

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' Entry starts as "False", the text that False.ToString gives, so IsEntry can convert it
        ''' on a new instance.
        ''' </summary>
        Public Sub New()
            myIndex = ""
            myName = ""
            ' --- default value ---
            myEntry = False.ToString
            ' --- default value ---
        End Sub

        Public Function Copy() As CFaxSenderInfo
            Dim returnValue As New CFaxSenderInfo

            With returnValue
                .Entry = Entry
                .Index = Index
                .Name = Name
            End With

            Return returnValue
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Entry is compared as text, so "True" and "true" differ even
        ''' though IsEntry reads both as True.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxSenderInfo) As Boolean
            With objInfo
                If Entry.Equals(.Entry) = False Then Return False
                If Index.Equals(.Index) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' CBool accepts "True" or "False" in any case and numeric text such as "1" or "0", but
        ''' raises InvalidCastException for an empty or other string. The setter always writes
        ''' "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                Return CBool(myEntry)
            End Get
            Set(ByVal value As Boolean)
                myEntry = CStr(value)
            End Set
        End Property

        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            Dim defaultNo As Integer

            ' Non-numeric input on either side, such as an empty Index, gives False instead of an
            ' exception. Numeric text beyond Integer range passes IsNumeric and then makes CInt
            ' raise OverflowException.
            If IsNumeric(myIndex) = False Then Return False
            If IsNumeric(strDefaultNo) = False Then Return False
            defaultNo = CInt(myIndex)
            ' The values are compared as integers, so Index "02" matches "2", which a string
            ' comparison would not.
            If defaultNo = CInt(strDefaultNo) Then Return True
            Return False
        End Function

        Public Sub SetDefault()
            myEntry = False.ToString
            myName = ""
        End Sub

    End Class

End Namespace
