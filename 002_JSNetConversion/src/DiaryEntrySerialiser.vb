''' <summary>
''' Turns a list of diary entries into one XML string laid out as an ADO persisted rowset. It holds
''' an s:Schema that describes a row element with eight typed attributes, then an rs:data section
''' with one z:row per entry. Serialise runs the steps in a fixed order on a single XmlDocument.
''' Each step receives the parent built before it, and any element it creates comes back through a
''' ByRef argument. Rows reuse the attribute names declared in the schema, so the two lists must
''' stay in step.
''' </summary>
Public Class DiaryEntrySerialiser
    Implements IXmlGridSerialiser(Of DiaryEntry)

    ''' <summary>
    ''' Each URI serves both as an xmlns declaration on the root and as the namespace argument when
    ''' creating elements and attributes. Editing the field keeps both uses consistent.
    ''' </summary>
    Private RS_NAMESPACE As String = "urn:schemas-microsoft-com:rowset"
    Private DT_NAMESPACE As String = "uuid:C2F41010-65B3-11d1-A29F-00AA00C14882"
    Private S_NAMESPACE As String = "uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882"
    Private Z_NAMESPACE As String = "#RowsetSchema"

    Public Function Serialise(results As List(Of DiaryEntry)) As String Implements IXmlGridSerialiser(Of DiaryEntry).Serialise

        Dim xmlDoc As New Xml.XmlDocument
        ' The root is named xml and has no namespace. It is attached to the document only inside
        ' CreateRoot.
        Dim xmlRoot As Xml.XmlElement = xmlDoc.CreateElement("xml")
        CreateRoot(xmlDoc, xmlRoot)

        Dim schema As Xml.XmlElement
        ' schema starts as Nothing and is filled through the ByRef parameter before
        ' CreateElementType appends to it.
        CreateSchema(xmlDoc, xmlRoot, schema)

        Dim elementType As Xml.XmlElement
        CreateElementType(xmlDoc, schema, elementType)

        CreateAttributeTypes(xmlDoc, elementType)

        Dim extends As Xml.XmlElement
        ' Because this runs after CreateAttributeTypes, s:extends comes after the s:AttributeType
        ' children.
        CreateExtends(xmlDoc, elementType, extends)

        Dim data As Xml.XmlElement
        CreateData(xmlDoc, xmlRoot, data)

        ' An empty list still yields the full schema and an empty rs:data element.
        CreateRows(xmlDoc, data, results)

        Return xmlDoc.OuterXml
    End Function

    Private Sub CreateRoot(ByRef doc As Xml.XmlDocument, ByRef root As Xml.XmlElement) Implements IXmlGridSerialiser(Of DiaryEntry).CreateRoot
        ' With the prefixes declared on the root, later elements in the same namespaces can be
        ' written with these short prefixes.
        root.SetAttribute("xmlns:s", S_NAMESPACE)
        root.SetAttribute("xmlns:dt", DT_NAMESPACE)
        root.SetAttribute("xmlns:rs", RS_NAMESPACE)
        root.SetAttribute("xmlns:z", Z_NAMESPACE)
        ' This makes the root the document element. A document accepts only one, so this must run
        ' once per XmlDocument.
        doc.AppendChild(root)
    End Sub

    Private Sub CreateSchema(ByRef doc As Xml.XmlDocument, ByRef root As Xml.XmlElement, ByRef schema As Xml.XmlElement) Implements IXmlGridSerialiser(Of DiaryEntry).CreateSchema
        schema = doc.CreateElement("s", "Schema", S_NAMESPACE)
        schema.SetAttribute("id", "RowsetSchema")
        root.AppendChild(schema)
    End Sub

    Private Sub CreateElementType(ByRef doc As Xml.XmlDocument, ByRef schema As Xml.XmlElement, ByRef elementType As Xml.XmlElement) Implements IXmlGridSerialiser(Of DiaryEntry).CreateElementType
        elementType = doc.CreateElement("s", "ElementType", S_NAMESPACE)
        elementType.SetAttribute("name", "row")
        elementType.SetAttribute("content", "eltOnly")
        elementType.SetAttribute("updatable", RS_NAMESPACE, "true")
        schema.AppendChild(elementType)
    End Sub

    Private Sub CreateAttributeTypes(ByRef doc As Xml.XmlDocument, ByRef elementType As Xml.XmlElement) Implements IXmlGridSerialiser(Of DiaryEntry).CreateAttributeTypes

        ' Each array holds name, rs:number, dt:type and dt:maxLength at indexes 0 to 3. The names
        ' must match the attributes written in CreateRows.
        Dim attributeTypes As New List(Of String())
        attributeTypes.Add(New String() {"SEQ_ID", "1", "string", "10"})
        attributeTypes.Add(New String() {"DATE", "2", "dateTime", "16"})
        attributeTypes.Add(New String() {"AM_PM", "3", "string", "5"})
        attributeTypes.Add(New String() {"TYPE_ID", "4", "string", "10"})
        attributeTypes.Add(New String() {"DESCRIPTION", "5", "string", "255"})
        attributeTypes.Add(New String() {"EMP_ID", "6", "string", "10"})
        attributeTypes.Add(New String() {"KNOWNAS", "7", "string", "100"})
        attributeTypes.Add(New String() {"TOOL_TIP_TEXT", "8", "string", "255"})

        For Each attributeType In attributeTypes

            Dim attribute As Xml.XmlElement
            attribute = doc.CreateElement("s", "AttributeType", S_NAMESPACE)
            attribute.SetAttribute("name", attributeType(0))
            attribute.SetAttribute("number", RS_NAMESPACE, attributeType(1))
            attribute.SetAttribute("write", RS_NAMESPACE, "true")
            elementType.AppendChild(attribute)

            Dim datatype As Xml.XmlElement
            datatype = doc.CreateElement("s", "datatype", S_NAMESPACE)
            datatype.SetAttribute("type", DT_NAMESPACE, attributeType(2))
            ' Only dateTime maps to the timestamp dbtype. Every other entry here is string and
            ' becomes str.
            datatype.SetAttribute("dbtype", RS_NAMESPACE, If(attributeType(2) = "dateTime", "timestamp", "str"))
            datatype.SetAttribute("maxLength", DT_NAMESPACE, attributeType(3))
            ' Only DATE gets scale, precision and fixedlength. The choice depends on its name, not
            ' its type.
            If attributeType(0) = "DATE" Then
                datatype.SetAttribute("scale", RS_NAMESPACE, "3")
                datatype.SetAttribute("precision", RS_NAMESPACE, "23")
                datatype.SetAttribute("fixedlength", RS_NAMESPACE, "true")
            End If
            attribute.AppendChild(datatype)

        Next

    End Sub

    Private Sub CreateExtends(ByRef doc As Xml.XmlDocument, ByRef elementType As Xml.XmlElement, ByRef extends As Xml.XmlElement) Implements IXmlGridSerialiser(Of DiaryEntry).CreateExtends
        extends = doc.CreateElement("s", "extends", S_NAMESPACE)
        extends.SetAttribute("type", "rs:rowbase")
        elementType.AppendChild(extends)
    End Sub

    Private Sub CreateData(ByRef doc As Xml.XmlDocument, ByRef root As Xml.XmlElement, ByRef data As Xml.XmlElement) Implements IXmlGridSerialiser(Of DiaryEntry).CreateData
        data = doc.CreateElement("rs", "data", RS_NAMESPACE)
        root.AppendChild(data)
    End Sub

    Private Sub CreateRows(ByRef doc As Xml.XmlDocument, ByRef data As Xml.XmlElement, results As List(Of DiaryEntry)) Implements IXmlGridSerialiser(Of DiaryEntry).CreateRows

        ' results must not be Nothing, since Count is read directly. With zero entries the loop is
        ' skipped and rs:data stays empty.
        If results.Count > 0 Then
            For Each entry In results
                Dim xRow As Xml.XmlElement = doc.CreateElement("z", "row", Z_NAMESPACE)
                ' Values go in exactly as the entry properties give them, with no namespace and no
                ' date formatting here.
                xRow.SetAttribute("SEQ_ID", entry.seq_id)
                xRow.SetAttribute("DATE", entry.date)
                xRow.SetAttribute("AM_PM", entry.am_pm)
                xRow.SetAttribute("TYPE_ID", entry.type_id)
                xRow.SetAttribute("DESCRIPTION", entry.description)
                xRow.SetAttribute("EMP_ID", entry.emp_id)
                xRow.SetAttribute("KNOWNAS", entry.knownas)
                xRow.SetAttribute("TOOL_TIP_TEXT", entry.tool_tip_text)
                data.AppendChild(xRow)
            Next
        End If

    End Sub

End Class
