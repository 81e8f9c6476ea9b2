' Holds a box's name, its ID and an on/off switch named GenFormatAutoCnv, all as strings that
' XmlSerializer writes under the Address.Parameter namespace. The switch is stored as the text
' "On" or "Off" and exposed as a Boolean through IsGenFormatAutoCnv, which is kept out of the XML.
' GetKeyString builds a text key from the name alone, and Copy, Equals and SetDefault work on all
' three stored values.
Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' ボックスモード情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CBoxMode

#Region "Fields"
        ''' <summary>ボックス名</summary>
        Private myName As String
        ''' <summary>ボックスID</summary>
        Private myBoxID As String
        Private myGenFormatAutoCnv As String
#End Region

#Region "定数定義"
        ''' <summary>
        ''' IsGenFormatAutoCnv writes only these exact texts, and only "On" reads back as True.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Property"
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal Value As String)
                myBoxID = Value
            End Set
        End Property

        Public Property GenFormatAutoCnv() As String
            Get
                Return Me.myGenFormatAutoCnv
            End Get
            Set(ByVal Value As String)
                Me.myGenFormatAutoCnv = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myName = ""
            myBoxID = "0"
            Me.myGenFormatAutoCnv = COMMON_OFF
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns>複製されたCBoxModeオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxMode
            Dim Ret As New CBoxMode()

            With Ret
                .Name = Me.Name
                .BoxID = Me.BoxID
                .GenFormatAutoCnv = Me.GenFormatAutoCnv
            End With

            Return Ret
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象のCBoxModeオブジェクト</param>
        ''' <returns>True：一致、False：不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxMode) As Boolean
            With objInfo
                ' Each value is compared as text with ordinal, case-sensitive String.Equals, so
                ' "on" and "Off" differ here even though IsGenFormatAutoCnv reads both as False.
                ' objInfo must not be Nothing.
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If

                If Not Me.BoxID.Equals(.BoxID) Then
                    Return False
                End If

                If Not Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Resets the name, the box ID and GenFormatAutoCnv to the values that New sets.
        ''' </summary>
        Public Sub SetDefault()
            myName = ""
            myBoxID = "0"
            myGenFormatAutoCnv = COMMON_OFF
        End Sub

        ''' <summary>
        ''' The key is the name followed by a carriage return and line feed, so "Scan" yields "Scan"
        ''' plus CR LF and an empty name yields only CR LF. BoxID and the switch do not affect the
        ''' key.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim Ret As New StringBuilder
            Ret.Append(myName)
            Ret.Append(vbCrLf)
            Return Ret.ToString
        End Function

        ''' <summary>
        ''' Boolean型 GenFormatAutoCnv用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' A Nothing or empty value is replaced with "Off" in the field itself, so reading
                ' this property changes what Equals and serialization see afterwards.
                If myGenFormatAutoCnv Is Nothing OrElse myGenFormatAutoCnv.Length = 0 Then
                    myGenFormatAutoCnv = COMMON_OFF
                End If
                ' The test is case-sensitive, so "on" or "ON" gives False.
                If myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myGenFormatAutoCnv = COMMON_ON
                Else
                    myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
