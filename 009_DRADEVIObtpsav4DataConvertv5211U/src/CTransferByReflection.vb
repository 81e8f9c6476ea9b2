' Copies values from one object graph onto another by reflection, matching readable and writable
' target properties to source properties of the same name. Strings are written as text, and value
' types are written only when the boxed source value is of the target type. Other types are
' recursed into the object the target already holds, so nested target objects must already exist.
' Sources whose direct base type is named CollectionBase are skipped entirely.
Imports System.Reflection

Public Class CTransferByReflection

    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)
        ' Both arguments must be non-Nothing, because GetType is called on each one.
        Dim _targetType As Type = outTarget.GetType
        Dim _sourceType As Type = inSource.GetType
        Dim _targetPropertyList() As PropertyInfo = _targetType.GetProperties
        ' Only the immediate base type's name is checked, so a class two levels below
        ' CollectionBase is still walked.
        If _sourceType.BaseType.Name.Equals("CollectionBase") Then
            Return
        End If
        For Each _targetProperty As PropertyInfo In _targetPropertyList
            If _targetProperty.CanRead AndAlso _targetProperty.CanWrite Then
                Dim _sourceProperty As PropertyInfo = _sourceType.GetProperty(_targetProperty.Name)
                If _sourceProperty IsNot Nothing Then
                    If _targetProperty.PropertyType.Name.Equals("String") Then
                        ' Convert.ToString turns an Integer 5 into "5" and a Nothing value into an
                        ' empty string, so a matched string target is overwritten even when the
                        ' source holds Nothing.
                        Dim _sourceValue As String = Convert.ToString(_sourceProperty.GetValue(inSource, Nothing))
                        _targetProperty.SetValue(outTarget, _sourceValue, Nothing)
                    Else
                        ' Value types are assigned when the source value fits the target type; other
                        ' types are recursed into, never assigned. Nothing on either side skips the property.
                        Dim _sourceValue As Object = _sourceProperty.GetValue(inSource, Nothing)
                        If _targetProperty.PropertyType.IsValueType Then
                            If _targetProperty.PropertyType.IsInstanceOfType(_sourceValue) Then
                                _targetProperty.SetValue(outTarget, _sourceValue, Nothing)
                            End If
                        Else
                            ' The target's existing object is filled in place rather than
                            ' replaced, so a target property holding Nothing keeps Nothing.
                            Dim _targetPropertyValue As Object = _targetProperty.GetValue(outTarget, Nothing)
                            If _sourceValue IsNot Nothing AndAlso _targetPropertyValue IsNot Nothing Then
                                Transfer(_sourceValue, _targetPropertyValue)
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub

End Class
