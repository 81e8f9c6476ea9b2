' Describes a box mode by a name, a box ID held as text, and an On/Off flag for automatic
' general-format conversion. The flag is stored as the string "On" or "Off" so that it serializes
' as text, while the XmlIgnore'd IsGenFormatAutoCnv property gives code a Boolean view of the same
' field. Copy and Equals cover all three fields, SetDefault repeats the constructor's values, and
' GetKeyString builds a key from the name alone.
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV79.Device.Address.Parameter")> _
    Public Class CBoxMode
        Private myName As String
        Private myBoxID As String
        Private myGenFormatAutoCnv As String

        ''' <summary>
        ''' These are the exact spellings that IsGenFormatAutoCnv writes and tests for.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal value As String)
                myBoxID = value
            End Set
        End Property

        'V70L5000-0006 Start
        Public Property GenFormatAutoCnv() As String
            Get
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal value As String)
                myGenFormatAutoCnv = value
            End Set
        End Property
        'V70L5000-0006 End

        Public Sub New()
            myName = ""
            ' BoxID is text, so its default is the string "0", not a number.
            myBoxID = "0"
            myGenFormatAutoCnv = COMMON_OFF
        End Sub

        Public Function Copy() As CBoxMode
            Dim objInfo As New CBoxMode
            With objInfo
                .Name = Me.Name
                .BoxID = Me.BoxID
                'V70L5000-0006 Start
                .GenFormatAutoCnv = Me.GenFormatAutoCnv
                'V70L5000-0006 End
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' All three comparisons are ordinal and case-sensitive, so "on" and "On" in
        ''' GenFormatAutoCnv count as different.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxMode) As Boolean
            With objInfo
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If

                If Not Me.BoxID.Equals(.BoxID) Then
                    Return False
                End If

                'V70L5000-0006 Start
                If Not Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv) Then
                    Return False
                End If
                'V70L5000-0006 End
            End With
            Return True
        End Function

        ''' <summary>
        ''' Name, BoxID and GenFormatAutoCnv are reset to the same values that New
        ''' sets.
        ''' </summary>
        Public Sub SetDefault()
            myName = ""
            myBoxID = "0"
            myGenFormatAutoCnv = COMMON_OFF
        End Sub

        ''' <summary>
        ''' The key is the name followed by CR LF; for example, Name "Scan" gives "Scan" &amp;
        ''' vbCrLf. BoxID and the flag play no part, so two modes with the same name produce the
        ''' same key.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim str As New StringBuilder
            str.Append(myName)
            str.Append(vbCrLf)
            Return str.ToString()
        End Function


        'V70L5000-0006 Start
        <XmlIgnore()> _
        Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' A missing or empty value is written back as "Off" before the test, so reading
                ' this property also normalizes the stored field.
                If myGenFormatAutoCnv Is Nothing OrElse myGenFormatAutoCnv.Length = 0 Then
                    myGenFormatAutoCnv = COMMON_OFF
                End If
                ' Only the exact text "On" counts as true; "on" or "ON" read as False.
                If myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes one of the two canonical spellings, so a value set here
                ' reads back unchanged.
                If value = True Then
                    myGenFormatAutoCnv = COMMON_ON
                Else
                    myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property
        'V70L5000-0006 End
    End Class

End Namespace
