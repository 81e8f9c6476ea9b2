Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' One fax sender entry. Entry, Index and Name are kept as text.
    ''' </summary>
    <Serializable()> _
    Public Class CFaxSenderInfo

#Region "Variable"
        ''' <summary>
        ''' No initializer here; the constructor sets it to "False" so that Equals and IsEntry never
        ''' see Nothing.
        ''' </summary>
        Private myEntry As String
        Private myIndex As String = ""
        Private myName As String = ""
#End Region

#Region "Property"

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' 名称
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

#End Region

#Region "New"
        ''' <summary>
        ''' Constructorメソッド
        ''' </summary>
        Public Sub New()
            ' Boolean.ToString gives "False", which CBool in IsEntry parses back.
            myEntry = False.ToString
        End Sub
#End Region

#Region "COPY/Equals"
        ''' <summary>
        ''' 自身の内容をコピーした新しいインスタンスを生成する
        ''' </summary>
        Public Function Copy() As CFaxSenderInfo
            Dim objCopy As New CFaxSenderInfo()

            With objCopy
                .Entry = Me.Entry
                .Index = Me.Index
                .Name = Me.Name
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 値の比較を行う
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFaxSenderInfo) As Boolean
            With objInfo
                If Me.Entry.Equals(.Entry) = False Then
                    Return False
                End If
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        ''' CBool on the stored text accepts "True" or "False" in any case, and also numeric text.
        ''' Any other text, "" included, throws InvalidCastException.
        ''' </summary>
        <XmlIgnore()> Public Property IsEntry() As Boolean
            Get
                Return CBool(myEntry)
            End Get
            Set(ByVal value As Boolean)
                myEntry = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Both values must be numeric, or the result is False. They are compared as Integers, so
        ''' "01" matches "1". Numeric text outside the Integer range passes IsNumeric but makes CInt
        ''' throw.
        ''' </summary>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            If IsNumeric(myIndex) = False Then
                Return False
            End If
            If IsNumeric(strDefaultNo) = False Then
                Return False
            End If
            If CInt(myIndex) = CInt(strDefaultNo) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Clears Entry and Name but keeps Index, so the entry stays tied to the same number.
        ''' </summary>
        Public Sub SetDefault()
            myEntry = "False"
            myName = ""
        End Sub

    End Class
End Namespace
