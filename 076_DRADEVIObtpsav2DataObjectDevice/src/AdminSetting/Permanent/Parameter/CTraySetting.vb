Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Tray Setting
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CTraySetting
        ''' <summary>
        ''' Tray ID
        ''' </summary>
        ''' <remarks></remarks>
        Private myTrayID As String = ""
        ''' <summary>
        ''' Media Type
        ''' </summary>
        ''' <remarks></remarks>
        Private myMediaType As String = ""
        ''' <summary>
        ''' Special Size
        ''' </summary>
        ''' <remarks></remarks>
        Private mySpecialSize As New CSpecialSize

        ''' <summary>
        ''' Tray ID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property TrayID() As String
            Get
                Return Me.myTrayID
            End Get
            Set(ByVal Value As String)
                Me.myTrayID = Value
            End Set
        End Property
        ''' <summary>
        ''' Media Type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property MediaType() As String
            Get
                Return Me.myMediaType
            End Get
            Set(ByVal Value As String)
                Me.myMediaType = Value
            End Set
        End Property
        ''' <summary>
        ''' Special Size
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property SpecialSize() As CSpecialSize
            Get
                Return Me.mySpecialSize
            End Get
            Set(ByVal Value As CSpecialSize)
                Me.mySpecialSize = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CTraySetting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTraySetting
            ' The new tray starts with a default CSpecialSize, which is replaced by the copy
            ' below.
            Dim objInfo As New CTraySetting()
            With objInfo
                .TrayID = Me.TrayID
                .MediaType = Me.MediaType
                ' SpecialSize is duplicated through its own Copy, which builds a new CSpecialSize
                ' and copies Dimension through Dimension.Copy. SpecialSize must not be Nothing
                ' here.
                .SpecialSize = Me.SpecialSize.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTraySetting) As Boolean
            ' objInfo must not be Nothing. TrayID and MediaType are compared as ordinal strings;
            ' SpecialSize is then compared by its own Equals, which checks AutoInfo, SizeCode,
            ' Dimension and FeedDirection.
            With objInfo
                If Not Me.TrayID.Equals(.TrayID) Then
                    Return False
                End If
                If Not Me.MediaType.Equals(.MediaType) Then
                    Return False
                End If
                If Not Me.SpecialSize.Equals(.SpecialSize) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
    ''' <summary>
    ''' Tray setting list
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CTraySettingCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Default constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CTraySetting
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CTraySetting)
            End Get
            Set(ByVal Value As CTraySetting)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Add a object
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTraySetting) As Integer
            ' CollectionBase validation rejects Nothing with ArgumentNullException. The return
            ' value is the position of the new tray.
            Return (List.Add(value))
        End Function
        ''' <summary>
        ''' Returns the index of a object in the collection. If the object is not found, returns -1.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CTraySetting) As Integer
            ' Equals is overloaded, not overridden, so IndexOf, Contains and Remove match the same
            ' tray instance, not a tray with equal settings.
            Return (List.IndexOf(value))
        End Function
        ''' <summary>
        ''' Insert a object before the index
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTraySetting)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Removing a object from the collection. It will cause an exception if the object is not in the collection.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CTraySetting)
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' Determine whether a object is in the collection
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTraySetting) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CTraySettingCollection</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTraySettingCollection
            Dim objInfo As New CTraySettingCollection()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each tray is copied through its own Copy, which copies the nested special size
                ' too. An empty collection yields an empty copy.
                objInfo.Add(Me(i).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTraySettingCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Trays are compared by position, so the same trays in a different order are unequal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
    End Class
End Namespace
