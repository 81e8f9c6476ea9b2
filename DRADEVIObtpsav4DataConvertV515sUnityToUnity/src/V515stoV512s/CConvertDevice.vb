' Copies V5.15s device objects into their V5.12s counterparts. The device identity is copied field
' by field. Device data goes through CopyValue, which walks the target type by reflection, creates
' each target object and fills it from the same-named source properties, recursing through arrays,
' lists and nested classes. A property that exists only in V5.15s is dropped, and one that exists
' only in V5.12s keeps its constructor value.
Imports System.Reflection

Namespace V515stoV512s
    ''' <summary>
    ''' V5.15sのデータをV5.12sのデータに変換する。
    ''' V5.15sのクラスはV5.12sのクラスと同じ形で、名前空間だけが異なるため、同じ名前の項目をそのまま移す。
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Only these six identity fields are carried over, and a Nothing device throws
        ''' NullReferenceException at the first read.
        ''' </summary>
        Public Shared Function DeviceToV512s(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV512s.CDevice
            Dim destResult As New DRADEVIO.bt.psa.v4.DataObjectV512s.CDevice
            With destResult
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return destResult
        End Function

        Public Shared Function DataDataToV512s(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.CDeviceData
            If source Is Nothing Then
                Return Nothing
            End If
            ' The cast holds because CopyValue creates an instance of exactly the requested class.
            Return CType(CopyValue(source, GetType(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.CDeviceData)), DRADEVIO.bt.psa.v4.DataObjectV512s.Device.CDeviceData)
        End Function

        ''' <summary>
        ''' 値を移す先の型の値にする。文字列・数値・列挙型はそのまま(列挙型は名前で)、
        ''' 一覧は要素ごとに、その他のクラスは同じ名前の読み書きできる項目ごとに移す。
        ''' </summary>
        Private Shared Function CopyValue(ByVal source As Object, ByVal targetType As Type) As Object
            If source Is Nothing Then
                Return Nothing
            End If
            ' For Nullable(Of T) targets the conversion works on T. For example, a target Integer?
            ' becomes Integer, a source 5 goes through Convert.ChangeType, and the boxed 5 is then
            ' accepted by the Integer? property.
            If Nullable.GetUnderlyingType(targetType) IsNot Nothing Then
                targetType = Nullable.GetUnderlyingType(targetType)
            End If
            ' An Object-typed target keeps the source reference itself, so that value is shared
            ' between the two graphs, not copied.
            If targetType Is GetType(Object) Then
                Return source
            End If
            If targetType.IsEnum Then
                ' Enum.Parse throws ArgumentException when the target enum has no member of that
                ' name. A source value without a name prints as its number, which Parse also
                ' accepts.
                Return [Enum].Parse(targetType, source.ToString())
            End If
            If targetType.IsPrimitive OrElse targetType Is GetType(String) OrElse targetType Is GetType(Decimal) OrElse targetType Is GetType(Date) Then
                ' ChangeType also converts across types, for example a source String "12" into a
                ' target Integer 12, and it throws when the value cannot be converted.
                Return Convert.ChangeType(source, targetType)
            End If
            If targetType.IsArray Then
                Dim sourceArray As Array = CType(source, Array)
                ' The new array has the same length as the source, and each element is converted
                ' for the target element type.
                Dim targetArray As Array = Array.CreateInstance(targetType.GetElementType(), sourceArray.Length)
                For i As Integer = 0 To sourceArray.Length - 1
                    targetArray.SetValue(CopyValue(sourceArray.GetValue(i), targetType.GetElementType()), i)
                Next
                Return targetArray
            End If
            ' Every class and list type reached needs a public parameterless constructor, or
            ' Activator throws MissingMethodException.
            Dim target As Object = Activator.CreateInstance(targetType)
            If TypeOf target Is IList Then
                Dim targetList As IList = CType(target, IList)
                ' The list is cleared in case the constructor already added items, so the result
                ' holds only the source's elements.
                targetList.Clear()
                ' The element type comes from the list's Integer-indexed Item property, for
                ' example CAbbr for a CAbbrCollection. A list type without such a property leaves
                ' itemProperty as Nothing.
                Dim itemProperty As PropertyInfo = targetType.GetProperty("Item", New Type() {GetType(Integer)})
                For Each item As Object In CType(source, IEnumerable)
                    targetList.Add(CopyValue(item, itemProperty.PropertyType))
                Next
                Return target
            End If
            ' Only settable, non-indexed properties that are not marked XmlIgnore are filled.
            ' Read-only ones keep whatever the constructor gave them.
            For Each targetProperty As PropertyInfo In targetType.GetProperties()
                ' XMLに出ない項目(他の項目から求める値)は移さない
                If targetProperty.CanWrite AndAlso targetProperty.GetIndexParameters().Length = 0 AndAlso Not targetProperty.IsDefined(GetType(System.Xml.Serialization.XmlIgnoreAttribute), True) Then
                    Dim sourceProperty As PropertyInfo = source.GetType().GetProperty(targetProperty.Name)
                    ' A source property is used only if it has the same name, can be read, has no
                    ' index parameters and is not marked XmlIgnore.
                    If sourceProperty IsNot Nothing AndAlso sourceProperty.CanRead AndAlso sourceProperty.GetIndexParameters().Length = 0 AndAlso Not sourceProperty.IsDefined(GetType(System.Xml.Serialization.XmlIgnoreAttribute), True) Then
                        ' A Nothing source value is written as Nothing, replacing any default the
                        ' target constructor set.
                        targetProperty.SetValue(target, CopyValue(sourceProperty.GetValue(source, Nothing), targetProperty.PropertyType), Nothing)
                    End If
                End If
            Next
            Return target
        End Function

    End Class
End Namespace
