' Holds two version strings, Core and DeviceCustomize, in an XML-serializable data object with a
' member-wise copy and a value comparison. Both start empty, and Equals finds the object equal to
' another only when both strings match exactly.
Namespace Common
    <System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV30B.Device.Common")> _
Public Class CCommonImplementVersion

#Region "Property"
        ''' <summary>
        ''' get or set Core element
        ''' </summary>
        Private myCore As String = ""
        Public Property Core() As String
            Get
                Return myCore
            End Get
            Set(ByVal value As String)
                myCore = value
            End Set
        End Property

        ''' <summary>
        ''' get or set DeviceCustomize element
        ''' </summary>
        Private myDeviceCustomize As String = ""
        Public Property DeviceCustomize() As String
            Get
                Return myDeviceCustomize
            End Get
            Set(ByVal value As String)
                myDeviceCustomize = value
            End Set
        End Property
#End Region

#Region "Methods"

        ''' <summary>
        ''' Returns an independent instance: each string is assigned to a new object, so setting a
        ''' property on the copy leaves this one unchanged.
        ''' </summary>
        Public Function Copy() As CCommonImplementVersion
            Dim ret As CCommonImplementVersion = New CCommonImplementVersion
            With ret
                .Core = Core
                .DeviceCustomize = DeviceCustomize
            End With
            Return ret
        End Function

        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     イコールメソッド.</summary>
        ''' <param name="objInfo">
        '''     比較対象の値オブジェクト</param>
        ''' <returns>
        '''     判定結果</returns>
        '''------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean

            Dim Obj As CCommonImplementVersion = objInfo

            ' Core is checked before DeviceCustomize, and the first mismatch returns False. The
            ' comparison is ordinal, so "1.0" and "1.00" differ. A Nothing objInfo throws
            ' NullReferenceException.
            If Not Me.Core.Equals(Obj.Core) Then
                Return False
            End If
            If Not Me.DeviceCustomize.Equals(Obj.DeviceCustomize) Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
