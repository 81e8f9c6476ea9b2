Imports System.Xml

Namespace XmlProxy
    ''' <summary>
    ''' Definition of one bean property. TypeName is String (also when empty), Integer, Boolean,
    ''' DateTime, or "List(Of BeanName)" for a list of beans of another definition.
    ''' </summary>
    Public Class PropertyProxy

        Private Const LIST_PREFIX As String = "List(Of "

        Private m_Name, m_TypeName, m_Category, m_DefaultValue, m_Label As String

        Public Sub New(ByVal _name As String, ByVal typeName As String, ByVal category As String, ByVal defaultValue As String, ByVal label As String)
            m_Name = _name
            m_TypeName = typeName
            m_Category = category
            m_DefaultValue = defaultValue
            m_Label = label
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property
        Public ReadOnly Property TypeName() As String
            Get
                Return m_TypeName
            End Get
        End Property
        Public ReadOnly Property Category() As String
            Get
                Return m_Category
            End Get
        End Property
        Public ReadOnly Property DefaultValue() As String
            Get
                Return m_DefaultValue
            End Get
        End Property
        Public ReadOnly Property Label() As String
            Get
                Return m_Label
            End Get
        End Property

        ''' <summary>
        ''' The bean name inside "List(Of BeanName)", or Nothing for a plain value.
        ''' </summary>
        Friend ReadOnly Property ItemBeanName() As String
            Get
                If m_TypeName Is Nothing OrElse Not m_TypeName.StartsWith(LIST_PREFIX) Then Return Nothing
                Return m_TypeName.Substring(LIST_PREFIX.Length).TrimEnd(")"c).Trim()
            End Get
        End Property

        ''' <summary>
        ''' Turns the text of a file (or the default value) into a value of this property's type.
        ''' Empty text gives the type's empty value.
        ''' </summary>
        Friend Function ToValue(ByVal text As String) As Object
            Dim empty As Boolean = String.IsNullOrEmpty(text)
            Select Case m_TypeName
                Case "Integer"
                    Return If(empty, 0, XmlConvert.ToInt32(text))
                Case "Boolean"
                    Return If(empty, False, XmlConvert.ToBoolean(text))
                Case "DateTime"
                    Return If(empty, Date.MinValue, XmlConvert.ToDateTime(text, XmlDateTimeSerializationMode.RoundtripKind))
                Case Else
                    Return If(text, "")
            End Select
        End Function

    End Class
End Namespace
