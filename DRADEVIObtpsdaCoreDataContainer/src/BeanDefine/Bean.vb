Namespace BeanDefine
    ''' <summary>
    ''' A named bag of values. A value that holds other beans is a List(Of Bean).
    ''' Names keep the order in which they were first set; that order is the order they are saved in.
    ''' </summary>
    Public Class Bean

#Region "変数"
        Private m_Name As String
        Private m_Values As New System.Collections.Specialized.OrderedDictionary()
#End Region '変数

#Region "Public Property"
        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property

        Friend ReadOnly Property ValueNames() As ICollection
            Get
                Return m_Values.Keys
            End Get
        End Property
#End Region 'Public Property

#Region "Public Method"
        Public Sub New(ByVal _name As String)
            m_Name = _name
        End Sub

        ''' <summary>
        ''' Nothing when the name was never set.
        ''' </summary>
        Public Function GetValue(ByVal _name As String) As Object
            Return m_Values(_name)
        End Function

        Public Function GetValueAsString(ByVal _name As String) As String
            Dim value As Object = GetValue(_name)
            If value Is Nothing Then Return Nothing
            Return Convert.ToString(value)
        End Function

        ''' <summary>
        ''' Sets the value, adding the name when the bean does not have it yet.
        ''' </summary>
        Public Sub SetValue(ByVal _name As String, ByVal value As Object)
            m_Values(_name) = value
        End Sub

        ''' <summary>
        ''' Lists of beans are copied bean by bean, so the copy shares no list with this bean.
        ''' </summary>
        Public Function Copy() As Bean
            Dim objCopy As New Bean(m_Name)
            For Each entry As DictionaryEntry In m_Values
                Dim beans As List(Of Bean) = TryCast(entry.Value, List(Of Bean))
                If beans IsNot Nothing Then
                    objCopy.SetValue(CStr(entry.Key), beans.ConvertAll(Function(b) b.Copy()))
                Else
                    objCopy.SetValue(CStr(entry.Key), entry.Value)
                End If
            Next
            Return objCopy
        End Function
#End Region 'Public Method

    End Class
End Namespace
