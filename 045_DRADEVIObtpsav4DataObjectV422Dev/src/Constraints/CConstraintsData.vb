' Holds one constraints document: a trigger key string, an XML version pair and the list of
' constraint entries, each owned by this object. The constructor gives every member a non-Nothing
' default so Copy and Equals can read members without checks. Copy builds a deep copy through the
' Copy methods of CXmlVersion and CConstraintsList. Equals walks the same three members in that
' order and stops at the first difference.
Imports System.Xml.Serialization


Namespace Constraints

#Region "CConstraintsData "
''' <summary>
''' CConstraintsData Class ()<br/>
''' </summary>
<XmlType(Namespace:="DataObjectV422.Device.Constraints")> _
Public Class CConstraintsData

    ''' <summary>target containing message name</summary>
    Public Property TriggerKey() As String
        Get
            Return Me.myTriggerKey
        End Get
        Set(ByVal value As String)
            Me.myTriggerKey = value
        End Set
    End Property

    ''' <summary>XmlVersion</summary>
    Public Property XmlVersion() As CXmlVersion
        Get
            Return Me.myXmlVersion
        End Get
        Set(ByVal value As CXmlVersion)

            Me.myXmlVersion = value
        End Set
    End Property

    ''' <summary>List of Constraints</summary>
    Public Property ConstraintsList() As CConstraintsList
        Get
            Return Me.myConstraintsList
        End Get
        Set(ByVal value As CConstraintsList)

            Me.myConstraintsList = value
        End Set
    End Property

#Region " Constructor "
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks>
    ''' Initialization of constructor.
    ''' </remarks>
    Public Sub New()

        ' The default key is the literal "CCommonVersion"; after XmlSerializer deserialization it
        ' stays unless the input carries its own TriggerKey element.
        TriggerKey = "CCommonVersion"
        myXmlVersion = New CXmlVersion
        myConstraintsList = New CConstraintsList()
    End Sub
#End Region

    ''' <summary>　new instance and copy of datas</summary>
    ''' <returns>copied class</returns>
    Public Function Copy() As CConstraintsData
        Dim objNew As New CConstraintsData()
        With objNew
            .TriggerKey = Me.TriggerKey
            ' XmlVersion and ConstraintsList are copied, not shared, so later edits to either
            ' object leave the other unchanged; the list copy also copies every CConstraintsInf it
            ' holds.
            .XmlVersion = Me.XmlVersion.Copy
            .ConstraintsList = Me.ConstraintsList.Copy
        End With
        Return objNew
    End Function

    ''' <summary>
    '''　objInfo を判別する事により比較の一致を判別します。<br/>
    '''　判別に使用する項目：<br/>
    '''　・<br/>
    ''' </summary>
    ''' <param name="objInfo">比較されるオブジェクト</param>
    ''' <returns>
    ''' True  : 一致<br/>
    ''' False : 不一致
    ''' </returns>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsData) As Boolean
        ' objInfo must not be Nothing, since its members are read directly; the list comparison
        ' below goes index by index, so the same entries in another order compare unequal.
        With objInfo

            If Me.TriggerKey.Equals(.TriggerKey) = False Then
                Return False
            End If
            If Me.XmlVersion.Equals(.XmlVersion) = False Then
                Return False
            End If
            If Me.ConstraintsList.Equals(.ConstraintsList) = False Then
                Return False
            End If
        End With
        Return True
    End Function


    Private myTriggerKey As String
    Private myXmlVersion As CXmlVersion
    Private myConstraintsList As CConstraintsList

End Class

#End Region
End Namespace
