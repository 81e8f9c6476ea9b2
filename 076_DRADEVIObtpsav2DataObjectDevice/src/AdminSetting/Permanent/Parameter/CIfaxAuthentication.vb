' Keeps five authentication settings as strings that start empty, so a fresh instance compares
' without Nothing errors. Copy assigns each property into a new instance, and Equals compares them
' in declaration order with ordinal string equality, returning False at the first difference.
Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CIfaxAuthentication
      Property Type() As String = ""
      Property Interval() As String = ""
      Property Name() As String = ""
      Property Password() As String = ""
      Property Realm() As String = ""

      Public Function Copy() As CIfaxAuthentication
        Dim obj As New CIfaxAuthentication

        With obj
          .Type = Type
          .Interval = Interval
          .Name = Name
          ' Password is copied and compared as ordinary text, like the other properties.
          .Password = Password
          .Realm = Realm
        End With

        Return (obj)
      End Function

      Public Function Equals(ByVal objInfo As CIfaxAuthentication) As Boolean
        With objInfo
          If Type.Equals(.Type) = False Then
            Return (False)
          End If
          If Interval.Equals(.Interval) = False Then
            Return (False)
          End If
          If Name.Equals(.Name) = False Then
            Return (False)
          End If
          If Password.Equals(.Password) = False Then
            Return (False)
          End If
          If Realm.Equals(.Realm) = False Then
            Return (False)
          End If
        End With

        Return (True)
      End Function

    End Class
End Namespace
