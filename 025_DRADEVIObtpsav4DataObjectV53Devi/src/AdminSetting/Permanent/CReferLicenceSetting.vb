' Wraps one reference-licence group list so it serializes as an XML array, and supplies Copy and
' Equals that delegate to the list's own methods.
Option Strict On
Option Explicit On

Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
  Public Class CReferLicenceSetting

#Region " Private Member "

    Private myReferLicenceGroupList As New Parameter.CReferLicenceGroupList

#End Region

#Region " Public Interface "

    ''' <summary>
    ''' Written as an unqualified array whose items are ReferLicenceGroup elements of type
    ''' CReferLicenceGroup.
    ''' </summary>
    <XmlArray(Form:=XmlSchemaForm.Unqualified), _
     XmlArrayItem("ReferLicenceGroup", GetType(Parameter.CReferLicenceGroup), Form:=XmlSchemaForm.Unqualified)> _
    Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
      Get
        Return myReferLicenceGroupList
      End Get
      Set(ByVal Value As Parameter.CReferLicenceGroupList)
        myReferLicenceGroupList = Value
      End Set
    End Property

#End Region

#Region " Constructer "

    ''' <summary>
    ''' The public parameterless constructor lets XmlSerializer create instances; the list field is
    ''' already initialized.
    ''' </summary>
    Public Sub New()

    End Sub


    Public Function Copy() As CReferLicenceSetting
      Dim objInfo As New CReferLicenceSetting
      With objInfo
        .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy
      End With
      Return objInfo
    End Function


    ''' <summary>
    ''' objInfo must not be Nothing, and the result is whatever the list's Equals returns.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
      With objInfo
        If (Not Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList)) Then
          Return False
        End If
      End With
      Return True
    End Function


#End Region

  End Class
End Namespace
