''' <summary>
''' Tests ValidateXml and GetSchema against a small XSD whose target namespace is urn:t, using XML
''' and schema files written to a temporary folder. xUnit creates a new instance for each test, so
''' each test gets its own folder, and Dispose deletes that folder with everything in it. The
''' failure cases check that ValidateXml returns False and that its message contains the expected
''' text.
''' </summary>
Public Class mXMLTests
    Implements IDisposable

    Private Const Schema As String = "<xs:schema xmlns:xs='http://www.w3.org/2001/XMLSchema' targetNamespace='urn:t' elementFormDefault='qualified'>" &
        "<xs:element name='m'><xs:complexType><xs:sequence><xs:element name='name' type='xs:string'/><xs:element name='units' type='xs:int'/>" &
        "</xs:sequence></xs:complexType></xs:element></xs:schema>"

    ''' <summary>
    ''' Created when the instance is built, before any test body runs; WriteFile puts every file
    ''' here so Dispose can remove them all at once.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateTempSubdirectory().FullName

    ''' <summary>Writes text to a new file in the test's folder; with Nothing the file is only named, not written.</summary>
    Private Function WriteFile(text As String, extension As String) As String
        Dim filePath = Path.Combine(folder, Guid.NewGuid().ToString() & extension)
        If text IsNot Nothing Then File.WriteAllText(filePath, text)
        Return filePath
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub ValidXmlPasses()
        Dim message As String = String.Empty
        Assert.True(ValidateXml(WriteFile("<m xmlns='urn:t'><name>Beam</name><units>3</units></m>", ".xml"), WriteFile(Schema, ".xsd"), message))
        Assert.Equal(String.Empty, message)
    End Sub

    ''' <summary>
    ''' The cases, in order: units is not an xs:int; the root is in urn:other rather than urn:t; no
    ''' XML file exists, because WriteFile with Nothing only builds the path; and the text after the
    ''' root leaves the document malformed.
    ''' </summary>
    <Theory>
    <InlineData("<m xmlns='urn:t'><name>Beam</name><units>three</units></m>", "XmlSchemaValidationException. ")>
    <InlineData("<m xmlns='urn:other'><name>Beam</name><units>3</units></m>", "The XML file namespace does not match")>
    <InlineData(Nothing, "when trying to create XmlReader for file")>
    <InlineData("<m xmlns='urn:t'><name>Beam</name><units>3</units></m><m", "Unable to load XML file")>
    Public Sub InvalidXmlFailsWithItsMessage(xml As String, expected As String)
        Dim message As String = String.Empty
        Assert.False(ValidateXml(WriteFile(xml, ".xml"), WriteFile(Schema, ".xsd"), message))
        Assert.Contains(expected, message)
    End Sub

    <Fact>
    Public Sub GetSchemaReadsTheTargetNamespace()
        Dim result As XmlSchema = Nothing
        Assert.True(GetSchema(WriteFile(Schema, ".xsd"), result))
        Assert.Equal("urn:t", result.TargetNamespace)
    End Sub

    <Fact>
    Public Sub BrokenSchemaFailsAndValidationKeepsItsMessage()
        Dim xsd = WriteFile("<xs:schema xmlns:xs='http://www.w3.org/2001/XMLSchema'><xs:bogus/></xs:schema>", ".xsd")
        Dim result As XmlSchema = Nothing
        Dim message As String = String.Empty
        Assert.False(GetSchema(xsd, result, message))
        Assert.StartsWith("Unable to read or load schema file", message)

        message = String.Empty
        ' Although <m/> has no namespace, the message must start with the schema error, so the
        ' schema failure is what gets reported.
        Assert.False(ValidateXml(WriteFile("<m/>", ".xml"), xsd, message))
        Assert.StartsWith("Unable to read or load schema file", message)
    End Sub

End Class
