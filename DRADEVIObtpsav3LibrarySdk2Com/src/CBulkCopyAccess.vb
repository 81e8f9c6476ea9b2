Imports System.Reflection

''' <summary>
''' What the bulk-copy accesses (CBulkCopyLoad, CBulkCopyDestinationConfirm, CBulkCopyWrite)
''' share: the copy of device data between data-object versions and to and from OpenAPI
''' messages, property by property by name.
''' </summary>
Public MustInherit Class CBulkCopyAccess
    Inherits CAbstractMfpAccess

    Private Const MAX_DEPTH As Integer = 16

    Protected Sub New(ByVal logFolder As String)
        MyBase.New(logFolder)
    End Sub

#Region "copy by name"
    ''' <summary>
    ''' Copies source's readable properties into target's of the same name: texts and numbers as they
    ''' are, an enumeration by its value's name (a name target's enumeration lacks is left),
    ''' objects property by property, and lists entry by entry into new entries of target's kind.
    ''' </summary>
    Public Shared Sub CopyByName(ByVal source As Object, ByVal target As Object)
        CopyByName(source, target, 0)
    End Sub

    Private Shared Sub CopyByName(ByVal source As Object, ByVal target As Object, ByVal depth As Integer)
        If source Is Nothing OrElse target Is Nothing OrElse depth > MAX_DEPTH Then Return
        If TypeOf target Is IList AndAlso TypeOf source Is IEnumerable Then
            Dim list As IList = DirectCast(target, IList)
            Dim itemType As Type = ItemTypeOf(target.GetType())
            list.Clear()
            For Each item As Object In DirectCast(source, IEnumerable)
                Dim copy As Object = ConvertValue(item, itemType, depth)
                If copy IsNot Nothing Then list.Add(copy)
            Next
            Return
        End If
        For Each tp As PropertyInfo In target.GetType().GetProperties()
            If tp.GetIndexParameters().Length > 0 OrElse Not tp.CanRead Then Continue For
            Dim sp As PropertyInfo = PropertyOf(source.GetType(), tp.Name)
            If sp Is Nothing OrElse (IsPlain(tp.PropertyType) AndAlso Not tp.CanWrite) Then Continue For
            Dim value As Object
            Try
                value = sp.GetValue(source, Nothing)
            Catch ex As TargetInvocationException
                ' a value worked out from others that they do not give
                Continue For
            End Try
            If value Is Nothing Then Continue For
            If IsPlain(tp.PropertyType) Then
                Dim converted As Object = ConvertValue(value, tp.PropertyType, depth)
                If converted IsNot Nothing Then tp.SetValue(target, converted, Nothing)
            ElseIf tp.PropertyType.IsClass Then
                Dim current As Object = tp.GetValue(target, Nothing)
                If current Is Nothing AndAlso tp.CanWrite AndAlso tp.PropertyType.GetConstructor(Type.EmptyTypes) IsNot Nothing Then
                    current = Activator.CreateInstance(tp.PropertyType)
                    tp.SetValue(target, current, Nothing)
                End If
                CopyByName(value, current, depth + 1)
            End If
        Next
    End Sub

    Private Shared Function ConvertValue(ByVal value As Object, ByVal targetType As Type, ByVal depth As Integer) As Object
        If value Is Nothing Then Return Nothing
        If targetType.IsEnum Then
            If [Enum].IsDefined(targetType, value.ToString()) Then Return [Enum].Parse(targetType, value.ToString())
            Return Nothing
        End If
        If targetType Is GetType(String) Then Return value.ToString()
        If IsPlain(targetType) Then
            Try
                Return Convert.ChangeType(value, targetType)
            Catch ex As Exception
                Return Nothing
            End Try
        End If
        If targetType.GetConstructor(Type.EmptyTypes) Is Nothing Then Return Nothing
        Dim copy As Object = Activator.CreateInstance(targetType)
        CopyByName(value, copy, depth + 1)
        Return copy
    End Function

    Private Shared Function IsPlain(ByVal t As Type) As Boolean
        Return t Is GetType(String) OrElse t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(Decimal) OrElse t Is GetType(DateTime)
    End Function

    ''' <summary>The element a property stands for in OpenAPI messages: its XmlElement's name where it gives one.</summary>
    Private Shared Function ElementNameOf(ByVal p As PropertyInfo) As String
        Dim element As Xml.Serialization.XmlElementAttribute = CType(Attribute.GetCustomAttribute(p, GetType(Xml.Serialization.XmlElementAttribute)), Xml.Serialization.XmlElementAttribute)
        Return If(element IsNot Nothing AndAlso element.ElementName <> "", element.ElementName, p.Name)
    End Function

    Private Shared Function PropertyOf(ByVal t As Type, ByVal name As String) As PropertyInfo
        For Each p As PropertyInfo In t.GetProperties()
            If p.Name = name AndAlso p.CanRead AndAlso p.GetIndexParameters().Length = 0 Then Return p
        Next
        Return Nothing
    End Function

    ''' <summary>The kind of entry a list holds: its Item(Integer)'s type, else Object.</summary>
    Private Shared Function ItemTypeOf(ByVal listType As Type) As Type
        For Each p As PropertyInfo In listType.GetProperties()
            Dim index As ParameterInfo() = p.GetIndexParameters()
            If p.Name = "Item" AndAlso index.Length = 1 AndAlso index(0).ParameterType Is GetType(Integer) Then Return p.PropertyType
        Next
        Return GetType(Object)
    End Function

    ''' <summary>
    ''' An OpenAPI element of an object: one child element a text property or object that has a
    ''' value (an enumeration by its name, an object by its own elements, a list by one element per
    ''' entry named after the entry's kind without its leading C).
    ''' </summary>
    Protected Shared Function ToXml(ByVal elementName As String, ByVal value As Object) As String
        Dim xml As New StringBuilder
        AppendXml(xml, elementName, value, 0)
        Return xml.ToString()
    End Function

    Private Shared Sub AppendXml(ByVal xml As StringBuilder, ByVal elementName As String, ByVal value As Object, ByVal depth As Integer)
        If value Is Nothing OrElse depth > MAX_DEPTH Then Return
        If IsPlain(value.GetType()) Then
            If value.ToString() <> "" Then xml.Append("<" & elementName & ">" & Escape(value.ToString()) & "</" & elementName & ">")
            Return
        End If
        Dim inner As New StringBuilder
        If TypeOf value Is IEnumerable Then
            For Each item As Object In DirectCast(value, IEnumerable)
                If item IsNot Nothing Then AppendXml(inner, item.GetType().Name.TrimStart("C"c), item, depth + 1)
            Next
        Else
            For Each p As PropertyInfo In value.GetType().GetProperties()
                If p.GetIndexParameters().Length > 0 OrElse Not p.CanRead OrElse Not p.CanWrite Then Continue For
                If p.PropertyType IsNot GetType(String) AndAlso Not p.PropertyType.IsClass Then Continue For
                AppendXml(inner, ElementNameOf(p), p.GetValue(value, Nothing), depth + 1)
            Next
        End If
        If inner.Length > 0 Then xml.Append("<" & elementName & ">" & inner.ToString() & "</" & elementName & ">")
    End Sub

    ''' <summary>Fills target's text properties and objects from the child elements of the same names.</summary>
    Protected Shared Sub FromXml(ByVal element As XmlNode, ByVal target As Object)
        For Each child As XmlNode In element.ChildNodes
            If child.NodeType <> XmlNodeType.Element Then Continue For
            Dim p As PropertyInfo = target.GetType().GetProperties().FirstOrDefault(Function(candidate) ElementNameOf(candidate) = child.LocalName AndAlso candidate.GetIndexParameters().Length = 0)
            If p Is Nothing Then Continue For
            If p.PropertyType Is GetType(String) Then
                If p.CanWrite Then p.SetValue(target, child.InnerText, Nothing)
            ElseIf p.PropertyType.IsClass AndAlso Not TypeOf p.GetValue(target, Nothing) Is IEnumerable Then
                Dim current As Object = p.GetValue(target, Nothing)
                If current Is Nothing AndAlso p.CanWrite AndAlso p.PropertyType.GetConstructor(Type.EmptyTypes) IsNot Nothing Then
                    current = Activator.CreateInstance(p.PropertyType)
                    p.SetValue(target, current, Nothing)
                End If
                If current IsNot Nothing Then FromXml(child, current)
            End If
        Next
    End Sub
#End Region

End Class
