Imports System.Reflection

Namespace V612toV422
''' <summary>
''' Copies values between objects of unrelated types by matching member names, so two data versions
''' can share one copy routine.
''' </summary>
Friend Class CTransferByReflection


    ''' <summary>
    ''' dest is ByRef Object, so callers must pass an Object variable. The instance itself is filled
    ''' in place. A member is copied only when its name exists on both types; a property also
    ''' needs a setter and a type that takes the source value.
    ''' </summary>
    Public Shared Sub Transfer(ByVal source As Object, ByRef dest As Object)

        Dim sourceClass As Type = source.[GetType]()
        Dim destClass As Type = dest.[GetType]()

        Dim destPropertyList As PropertyInfo() = destClass.GetProperties()

        'フィールド探索begin
        Dim fieldName As String, destFieldInfo As FieldInfo, sourceFieldInfo As FieldInfo
        ' Only public fields whose names appear on both types are copied. Fields found on just one
        ' side are left as they were.
        Dim fieldList As List(Of String) = GetFieldInfo(sourceClass, destClass)

        For Each fieldName In fieldList

            Const sourceBindingFlags As BindingFlags = BindingFlags.Instance Or BindingFlags.[Public] Or BindingFlags.NonPublic
            Const destBindingFlags As BindingFlags = BindingFlags.Instance Or BindingFlags.[Public] Or BindingFlags.NonPublic
            destFieldInfo = destClass.GetField(fieldName, destBindingFlags)
            sourceFieldInfo = sourceClass.GetField(fieldName, sourceBindingFlags)
            ' FieldInfo.SetValue throws ArgumentException when the source value cannot be assigned
            ' to the destination field's type. For reference types the reference itself is stored,
            ' so source and dest then share that object.
            destFieldInfo.SetValue(dest, sourceFieldInfo.GetValue(source))
        Next

        'フィールド探索end
        'プロパティ探索begin
        Dim sourceProperty As PropertyInfo, destProperty As PropertyInfo
        Dim destName As String, sourceName As String
        ' Each source property is matched by exact name, and only the first match in
        ' destPropertyList receives the value.
        For Each sourceProperty In sourceClass.GetProperties()

            sourceName = sourceProperty.Name
            For Each destProperty In destPropertyList

                destName = destProperty.Name
                If sourceName = destName AndAlso destProperty.CanWrite AndAlso destProperty.PropertyType.IsAssignableFrom(sourceProperty.PropertyType) Then
                    destProperty.SetValue(dest, sourceProperty.GetValue(source, Nothing), Nothing)
                    Exit For
                End If
            Next
        Next

        'プロパティ探索end
    End Sub

    ''' <summary>
    ''' Returns the public instance field names found on both types. Intersect drops duplicates and keeps the
    ''' order of the source type.
    ''' </summary>
    Shared Function GetFieldInfo(ByVal source As Type, ByVal dest As Type) As List(Of String)
        Dim sourceFieldInfoList As IEnumerable(Of String) = source.GetFields(BindingFlags.Instance Or BindingFlags.Public).Select(Function(x) x.Name)
        Dim destFieldList As IEnumerable(Of String) = dest.GetFields().Select(Function(y) y.Name)
        Dim corresFieldList As IEnumerable(Of String) = sourceFieldInfoList.Intersect(destFieldList).Select(Function(z) z)
        Dim listField As List(Of String) = corresFieldList.ToList()
        Return listField
    End Function

End Class
End Namespace
