' Declares a contract for turning a list of items into an XML string with a root holding a schema
' section and a data section of rows; each builder step takes elements an earlier step supplies.
Imports System.Xml

Public Interface IXmlGridSerialiser(Of T)
    Function Serialise(results As List(Of T)) As String
    ''' <summary>
    ''' ByRef lets an implementation assign a new element to the caller's variable, which later
    ''' steps can then receive.
    ''' </summary>
    Sub CreateRoot(ByRef doc As XmlDocument, ByRef root As XmlElement)
    Sub CreateSchema(ByRef doc As XmlDocument, ByRef root As XmlElement, ByRef schema As XmlElement)
    Sub CreateElementType(ByRef doc As XmlDocument, ByRef schema As XmlElement, ByRef elementType As XmlElement)
    Sub CreateAttributeTypes(ByRef doc As XmlDocument, ByRef elementType As XmlElement)
    Sub CreateExtends(ByRef doc As XmlDocument, ByRef elementType As XmlElement, ByRef extends As XmlElement)
    Sub CreateData(ByRef doc As XmlDocument, ByRef root As XmlElement, ByRef data As XmlElement)
    Sub CreateRows(ByRef doc As XmlDocument, ByRef data As XmlElement, results As List(Of T))
End Interface
