Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    ''' Class for Prefix
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPrefixSetting
#Region " Member "

        ' Private variable declaration
        Private myIndex As String
        Private myPrefix As String
        ''' <summary>
        ''' EditFlag tracks this entry's editing state. IsEdited and IsError read it, but Equals
        ''' ignores it.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag

#End Region

#Region " Property "

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Prefix() As String
            Get
                Return myPrefix
            End Get
            Set(ByVal value As String)
                myPrefix = value
            End Set
        End Property

        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

#End Region

#Region " Method - Public "

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()

            ' Default property values
            myIndex = ""
            myPrefix = ""
            ' A new entry starts NotRegistered, which IsEdited and IsError both treat as False.
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered

        End Sub

        ''' <summary>
        ''' Copy object value to new object
        ''' </summary>
        ''' <returns>Copied PrefixSetting object</returns>
        Public Function Copy() As CPrefixSetting

            Dim returnObject As New CPrefixSetting()
            With returnObject
                .Index = Index()
                .Prefix = Prefix()
                .EditFlag = EditFlag
            End With
            Return returnObject

        End Function

        ''' <summary>
        ''' Check value equality with other PrefixSetting object
        ''' </summary>
        ''' <param name="objTarget">Compared object</param>
        ''' <returns>TRUE if equal otherwise FALSE</returns>
        Public Function Equals(ByVal objTarget As CPrefixSetting) As Boolean

            ' EditFlag is not compared. Two entries with the same Index and Prefix are equal even
            ' if one is Modified and the other NotRegistered, although Copy does carry the flag
            ' over.
            With objTarget
                If Index.Equals(.Index) = False Then Return False
                If Prefix.Equals(.Prefix) = False Then Return False

                Return True
            End With

        End Function

        ''' <summary>
        ''' Chaeck editing condition
        ''' </summary>
        ''' <returns>TRUE if editing condition is correct otherwise FALSE</returns>
        Public Function IsEdited() As Boolean

            ' Only Modified, Appended and Deleted count as edited. NotRegistered and the two error
            ' states do not.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' check error condition
        ''' </summary>
        ''' <returns>TRUE if error condition otherwise FALSE</returns>
        Public Function IsError() As Boolean

            ' OnError and OnErrorDuplicate are the only error states, and an entry in either state
            ' is not counted as edited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Only Prefix is emptied. Index and EditFlag stay as they are, so the entry keeps its slot
        ''' and its editing state.
        ''' </summary>
        Public Sub ClearData()

            Prefix = ""

        End Sub


#End Region

    End Class
End Namespace
