Namespace TreeHelpers

    ''' <summary>
    ''' One node's value in a saved tree. Path is the node's position: child indexes from the top
    ''' joined by ".", e.g. "1.0.1".
    ''' </summary>
    Public Class TreeDataItem
        <Xml.Serialization.XmlAttribute()> Public Property Path As String
        <Xml.Serialization.XmlAttribute()> Public Property Command As String
        <Xml.Serialization.XmlAttribute()> Public Property Value As String
    End Class

    ''' <summary>
    ''' The values of a tree's nodes, as saved in a profile.
    ''' </summary>
    Public Class TreeData
        <Xml.Serialization.XmlElement("Node")> Public Property Items As New List(Of TreeDataItem)
    End Class

    ''' <summary>
    ''' A configuration saved to disk with XmlSerializer.
    ''' </summary>
    Public Class DeviceProfile
        Public Property FirmwareID As String
        Public Property ControlBoardTree As TreeData
        Public Property PowerBoardTree As TreeData
    End Class

End Namespace
