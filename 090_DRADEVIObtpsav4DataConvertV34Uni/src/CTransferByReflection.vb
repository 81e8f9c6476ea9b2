Imports System.Reflection

''' <summary>
''' Class Convertion V23 to V30
''' </summary>
''' <remarks>
''' <para>Create 2013/03/11</para>
''' </remarks>
Public Class CTransferByReflection

    ''' <summary>
    ''' Copies property values by name from inSource into outTarget, using the target's properties
    ''' as the list to walk. Only properties that are both readable and writable on the target, and
    ''' that exist by the same name on the source, are handled. String properties are set from
    ''' Convert.ToString of the source value, so a source Nothing becomes an empty string. Other
    ''' properties are never assigned, and indexed properties are skipped. When both sides hold a
    ''' non-Nothing object, the method recurses into that pair instead. outTarget is never reassigned.
    ''' </summary>
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)

        Dim iSource As Object
        Dim iTarget As Object
        ' Taken from the target type, so a property that exists only on the source is never read.
        Dim Properties As System.Reflection.PropertyInfo()

        ' Looked up by name alone on the source type. The property types of the two sides are not
        ' compared before the value is read.
        Dim PropertiesS As System.Reflection.PropertyInfo
        Dim [type] As System.Type
        Dim TypeS As System.Type
        ' Holds the string form of the source value for the String case.
        Dim Valor As String


        '--> Get Info of Object
        [type] = outTarget.GetType()
        ' Both arguments are dereferenced here, so a Nothing inSource or outTarget throws before
        ' anything is copied.
        TypeS = inSource.GetType()

        '--> Get Porperty type ( Latest = V30 )
        Properties = [type].GetProperties

        '--> Compare to see if i can handle
        If Not TypeS.BaseType.Name.Equals("CollectionBase") Then

            '--> Loop throynght each property
            For Each Propiedad As System.Reflection.PropertyInfo In Properties
                '--> Need to be Read AND write to handle
                If Propiedad.CanRead AndAlso Propiedad.CanWrite AndAlso Propiedad.GetIndexParameters().Length = 0 Then
                    'Since Names Kept, same prperty to handle exist
                    PropertiesS = TypeS.GetProperty(Propiedad.Name)
                    '--> Do we have the prperty in SOURCE?
                    If PropertiesS IsNot Nothing Then
                        '--> The type of the prperty
                        If Propiedad.PropertyType.Name.Equals("String") Then
                            '--> Get Value from source
                            Valor = System.Convert.ToString(PropertiesS.GetValue(inSource, Nothing))
                            '--> Are equal... so simple Copy
                            Propiedad.SetValue(outTarget, Valor, Nothing)
                        Else
                            '--> Get Value from source
                            iSource = PropertiesS.GetValue(inSource, Nothing)
                            '--> get Value from target
                            iTarget = Propiedad.GetValue(outTarget, Nothing)
                            '--> Any on can be non Existeing
                            If iSource Is Nothing OrElse iTarget Is Nothing Then
                                '--> don't handle
                            Else
                                '--> Call ourselves to handle
                                Transfer(iSource, iTarget)
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub
End Class
