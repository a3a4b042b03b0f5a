Imports System.Xml
Imports System.Xml.Schema

Namespace XML
    Public Module mXML

        ''' <summary>
        ''' ValidateXML
        ''' </summary>
        ''' <returns>True / False</returns>
        ''' <remarks> IMPORTANT. The input XML and XSD files need to exist and at least be empty but valid. 
        ''' Do not mess it up and worry to be modifying the XML or XSD files in some other class / module / library while this validation function is called.
        ''' Hacker proof: No, this is not hacker proof, file could be tampered and corrupted if we are not careful enough.
        ''' </remarks>
        Public Function ValidateXml(inXMLFileName As String, inXMLSchemaFileName As String, ByRef outMessage As String, Optional inXSDNamespace As String = "") As Boolean
            Dim readerSettings = New XmlReaderSettings()
            Dim schema = New XmlSchema()
            Dim xmlReaderNamespace As String
            Dim msg As String = String.Empty

            ' On failure, validation continues with the empty schema created above. outMessage
            ' keeps the schema error even if the method later returns True.
            If GetSchema(inXMLSchemaFileName, schema, msg) = False Then
                outMessage = msg
                'Continue anyway until proved we have to return false here right away
            End If

            readerSettings.ValidationType = ValidationType.Schema
            ' Ignore skips a DOCTYPE instead of throwing, as the default Prohibit setting would.
            readerSettings.DtdProcessing = DtdProcessing.Ignore
            readerSettings.Schemas.Add(schema)
            ' The handler rethrows, so the first reported validation issue ends the reads below
            ' with an exception.
            AddHandler readerSettings.ValidationEventHandler, AddressOf ValidationHandlerXmlReader

            Try
                ' Opening and closing at once only checks that the file can be opened; nothing is
                ' read here.
                Using reader = XmlReader.Create(inXMLFileName, readerSettings)
                End Using
            Catch ex As Exception
                outMessage = "Error in function ValidateXML when trying to create XmlReader for file " & inXMLFileName & ". " &
                    ". Skipping validation of this file and marking this file as failing the validation. Detailed error message: " & ex.Message
                Return False
            End Try

            'Get the XML reader namespace
            Using namespaceReader = XmlReader.Create(inXMLFileName, readerSettings)
                Try
                    ' MoveToContent reads up to the root element, so a validation error before it
                    ' lands in the Catch below, which returns False with that error in outMessage,
                    ' after the schema error if there was one.
                    namespaceReader.MoveToContent()
                    xmlReaderNamespace = namespaceReader.NamespaceURI ' should get target namespace
                    namespaceReader.Close()
                Catch ex As Exception
                    outMessage = Trim(msg & " Error in function ValidateXML when reading file " & inXMLFileName & " up to its root element. Detailed error message: " & ex.Message)
                    Return False
                End Try
            End Using

            ' VB string comparison treats Nothing as an empty string, so an XML file with no
            ' namespace matches a schema without a targetNamespace.
            If xmlReaderNamespace <> schema.TargetNamespace Then
                outMessage = "The XML file namespace does not match the XML schema file target namespace. Validation failed. "
                Return False
            End If

            Using reader = XmlReader.Create(inXMLFileName, readerSettings)
                Try
                    ' Reading every node is what runs the validation; True means the whole file
                    ' was read without an exception.
                    While reader.Read() : End While
                    Return True
                Catch ex As InvalidOperationException
                    outMessage = "InvalidOperationException. Detailed message: " & ex.Message
                    Return False
                Catch ex As XmlSchemaValidationException
                    ' ToString adds the exception type and stack trace to the message.
                    outMessage = "XmlSchemaValidationException. Detailed message: " & ex.ToString
                    Return False
                Catch ex As XmlSchemaException
                    outMessage = "XmlSchemaException. Detailed message: " & ex.ToString
                    Return False
                Catch ex As Exception
                    outMessage = "Error in function ValidateXML for schema file " & inXMLSchemaFileName & ". " &
                        " Unable to load XML file " & inXMLFileName &
                        ". Skipping validation of this file and marking this file as failing the validation. Detailed error message: " & ex.Message
                    outMessage = outMessage & " Exception. Detailed message: " & ex.ToString
                    Return False
                End Try
            End Using

        End Function

        ''' <summary>
        ''' GetSchema
        ''' </summary>
        ''' <returns>True / False</returns>
        Public Function GetSchema(inFilePath As String, ByRef outSchema As XmlSchema, Optional ByRef outMessage As String = "") As Boolean

            Try
                Using schemaFile = New XmlTextReader(inFilePath)
                    ' With a null handler XmlSchema.Read throws on schema errors, so they reach the
                    ' Catch. outSchema is assigned only when reading succeeds.
                    outSchema = XmlSchema.Read(schemaFile, Nothing)  ' This should be true ONLY if reading works.

                    Return True
                End Using
            Catch ex As Exception
                outMessage = "Unable to read or load schema file " & inFilePath & ". The schema file is possibly invalid." & vbNewLine & vbNewLine &
                 "Detailed error message: " & ex.Message
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ValidationHandlerXmlReader
        ''' </summary>
        Public Sub ValidationHandlerXmlReader(sender As Object, e As ValidationEventArgs)
            ' Throwing here aborts the current Read call instead of collecting errors, so only the
            ' first problem is reported.
            Throw e.Exception
        End Sub

    End Module
End Namespace
