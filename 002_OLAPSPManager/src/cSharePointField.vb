''' <summary>
''' One field of a SharePoint list: the Field element of the Lists service's GetList answer, and the
''' user's choices for it in the fields grid (selection, measure function, formula).
''' </summary>
Public Class cSharePointField

    Public Name As String
    Public Caption As String
    Public FieldType As String
    Public IsSelected As Boolean
    Public functionName As String
    Public Formula As String
    Public Hidden As Boolean
    Public Sealed As Boolean

    ''' <summary>
    ''' Reads a Field element: Name is the internal name, DisplayName the caption, Type the field
    ''' type; Hidden and Sealed are "TRUE" or "FALSE" and count as False when missing.
    ''' </summary>
    Public Sub FromXML(ByVal fieldNode As Xml.XmlNode)
        Name = GetAttribute(fieldNode, "Name")
        Caption = GetAttribute(fieldNode, "DisplayName")
        FieldType = GetAttribute(fieldNode, "Type")
        Hidden = UCase(GetAttribute(fieldNode, "Hidden")) = "TRUE"
        Sealed = UCase(GetAttribute(fieldNode, "Sealed")) = "TRUE"
    End Sub

    Private Function GetAttribute(ByVal fieldNode As Xml.XmlNode, ByVal strName As String) As String
        Dim objAttribute As Xml.XmlAttribute = fieldNode.Attributes(strName)
        If objAttribute Is Nothing Then Return ""
        Return objAttribute.Value
    End Function

End Class
