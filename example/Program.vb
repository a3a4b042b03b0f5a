' Example: validates an XML file against an XSD schema and prints the result, then the message.
' Usage: dotnet run --project example -- FILE.xml SCHEMA.xsd
Module Program
    Sub Main(args As String())
        Dim message As String = String.Empty
        Console.WriteLine(ZENLELIX.FileOps.XML.mXML.ValidateXml(args(0), args(1), message))
        Console.WriteLine(message)
    End Sub
End Module
