Imports System.Reflection

''' <summary>
''' Copies string property values between objects by name, walking into nested objects.
''' </summary>
Public Class CTransferByReflection

#Region "Declare public methods"

    '''<summary>
    ''' This function transfers property values from a source object to a target.
    '''</summary>
    '''<param name="inSource">Source object (sender)</param>
    '''<param name="outTarget">Target object (receiver)</param>
    '''<remarks>
    ''' Object must be of the same type (System.Type) or derived
    ''' Readable and writable properties of the source object that have matched
    ''' properties in the target will be transferred. Objects can be nested.
    ''' Does not support collections.
    '''</remarks>
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)
        'Declare variable(is source/target object property)
        Dim sourceValue As Object
        Dim targetValue As Object

        'Declare variable(is source/target object type)
        Dim targetType As Type = outTarget.GetType()
        ' Both arguments must be non-null, because GetType on Nothing throws.
        Dim sourceType As Type = inSource.GetType()

        'Declare variable(arrary of public properties)
        Dim targetProperties() As PropertyInfo = targetType.GetProperties()   'target
        Dim sourceProperty As PropertyInfo                                    'source

        'Declare variable(is converted string)
        Dim stringValue As String

        Dim targetProperty As PropertyInfo

        'If source object is CollectionBase, do nothing
        If sourceType.BaseType.Name.Equals("CollectionBase") = True Then
            ' Only the direct base type of the source is checked, by name. A class derived
            ' from a CollectionBase subclass is therefore still processed.
            Return 'do nothing
        End If

        'Do transfer property value
        For Each targetProperty In targetProperties
            'Get target property information
            If (targetProperty.CanRead) AndAlso (targetProperty.CanWrite) Then
                'Copy target property information to source property(same source name)
                sourceProperty = sourceType.GetProperty(targetProperty.Name)

                ' Properties are matched by name only. The type of the source property is not
                ' compared with the type of the target property.
                If sourceProperty IsNot Nothing Then

                    If (targetProperty.PropertyType.Name.Equals("String")) Then
                        '///Target is string, Assign as string
                        stringValue = Convert.ToString(sourceProperty.GetValue(inSource, Nothing))

                        ' Any source value is written as text. A null source gives an empty
                        ' string, and numbers are formatted with the current culture.
                        targetProperty.SetValue(outTarget, stringValue, Nothing)
                    ElseIf targetProperty.PropertyType.IsValueType AndAlso targetProperty.PropertyType.IsAssignableFrom(sourceProperty.PropertyType) Then
                        targetProperty.SetValue(outTarget, sourceProperty.GetValue(inSource, Nothing), Nothing)
                    Else
                        '///Target is another object(not string)
                        '1.Get a source object
                        sourceValue = sourceProperty.GetValue(inSource, Nothing)

                        '2.Get a target object
                        targetValue = targetProperty.GetValue(outTarget, Nothing)

                        ' Object graphs must not contain cycles, because a back-reference
                        ' would recurse until the stack overflows.
                        If sourceValue Is Nothing Then
                            '///The 'null' source object is not transferred

                        Else
                            ' Other non-string properties are never assigned. A null target stays
                            ' null. Value-type properties keep their target values, because
                            ' recursion only changes a boxed copy.
                            If targetValue Is Nothing Then
                                '///If the source object is not 'null', and the target object is 'null'
                                'Do nothing
                            Else
                                '///Both of the source object and target object are not 'null'
                                'recurse target object
                                Transfer(sourceValue, targetValue)
                            End If
                        End If
                    End If
                End If
            End If
        Next

    End Sub

#End Region

End Class
