' Runs an XSLT stylesheet over XML input and returns the output either as a parsed XmlDocument or
' as plain text. The file-path overload loads the XML through an XmlMgnt wrapper and passes its
' theXmlDoc to the XmlDocument overload, always requesting TXT output. That overload loads and
' compiles the stylesheet, then reads the input through an XmlNodeReader. It writes the result
' into a StringBuilder, then either reparses that text or returns it as it is. Exceptions are
' caught and reported through AddError, and the method then returns Nothing.
Imports System.Xml.Xsl
Imports System.Text
Imports System.Xml
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.XmlDataMgnt
Imports System.IO

Public Module XsltDataMgnt
    ''' <summary>
    ''' Chooses the result shape: XML reparses the transformed text into an XmlDocument, while any
    ''' other value, TXT included, returns the text as a String.
    ''' </summary>
    Public Enum formatXSLT
        XML = 1
        TXT = 2
    End Enum
    Private Const InfoLabel As String = "Xslt"
    Public Const cXslt As String = "xslt"
    Public Const cXsltExt As String = "." & cXslt
    Public Const cXsl As String = "xsl"
    Public Const cXslExt As String = "." & cXsl
    Public Const cXmlXslFolder As String = "XslFolder"
    Public Const cCss As String = "css"
    Public Const cCssExt As String = "." & cCss
    Public Const cCssStyle As String = "style" & cCssExt

    ''' <summary>
    ''' Returns Nothing when the XML file is missing, when loading or transforming throws, or when
    ''' the inner call yields Nothing; otherwise it returns the transformed text.
    ''' </summary>
    Public Function GetFromXSLTfile(ByVal theXMLfile As String, ByVal theXSLfile As String, Optional ByVal theFormat As formatXSLT = formatXSLT.XML) As String
        Dim aFormatedData As String = Nothing

        Dim aXmlMgnt As XmlMgnt = Nothing
        Try
            ' Exit Try jumps straight to Finally, so a missing input file returns Nothing without
            ' any logged error.
            If (Not File.Exists(theXMLfile)) Then Exit Try

            'Load input file in DOM object
            aXmlMgnt = New XmlMgnt(theXMLfile, True, Nothing, "Root", False, Nothing, False, Nothing, True)
            If (aXmlMgnt Is Nothing) Then Exit Try

            'Get cleaned info from first step (xslt pre-formating)
            Dim aXMLformatedData As Object = GetFromXSLTfile(aXmlMgnt.theXmlDoc, theXSLfile, formatXSLT.TXT)
            If (aXMLformatedData Is Nothing) Then Exit Try
            aFormatedData = aXMLformatedData.ToString

        Catch ex As Exception
            AddError("Xslt- getting data operation failed from Xml file: " & theXMLfile & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Finally
            If (aXmlMgnt IsNot Nothing) Then
                aXmlMgnt = Nothing
            End If
        End Try
        Return aFormatedData
    End Function

    ''' <summary>
    ''' Returns an XmlDocument for formatXSLT.XML, a String for any other format, or Nothing on
    ''' failure; each failed precondition is logged with the stylesheet path before exiting.
    ''' </summary>
    Public Function GetFromXSLTfile(ByVal theReader As XmlDocument, ByVal theXSLfile As String, Optional ByVal theFormat As formatXSLT = formatXSLT.XML) As Object

        Dim aResult As Object = Nothing

        ' Records the last stage reached, from 10 to 90, so the catch message shows where an
        ' exception came from; for example ERR-#70 means the Transform call itself threw.
        Dim aErrorStep As Integer = Nothing

        Dim xslDoc As XmlDocument = Nothing
        Dim aInputReader As XmlNodeReader = Nothing

        Dim aCompiledXSL As XslCompiledTransform = Nothing
        Dim results As StringBuilder = Nothing
        Dim aXmlWriterSettings As XmlWriterSettings = Nothing
        Dim writer As XmlWriter = Nothing

        Try

            If (theReader Is Nothing) Then
                AddError("Xslt- Xml reader is null. Xml transformation is aborded.|" & theXSLfile, False, False, True, True, TypeOfLog.LogError)
                Exit Try
            End If

            'Check XSL file
            If (Not File.Exists(theXSLfile)) Then
                AddError("Xslt- Xslt file does not exist. Xml transformation is aborded.|" & theXSLfile, False, False, True, True, TypeOfLog.LogError)
                Exit Try
            End If

            'Xslt document creation
            aErrorStep = 10
            xslDoc = New XmlDocument
            If (xslDoc Is Nothing) Then
                AddError("Xslt- Xslt document allocation operation failed. Xml transformation is aborded.|" & theXSLfile, False, False, True, True, TypeOfLog.LogError)
                Exit Try
            End If

            xslDoc.Load(theXSLfile)

            'Xslt reader creation
            aErrorStep = 20
            aInputReader = New XmlNodeReader(theReader)

            If (aInputReader Is Nothing) Then
                AddError("Xslt- Xslt reader allocation operation failed. Xml transformation is aborded.|" & theXSLfile, False, False, True, True, TypeOfLog.LogError)
                Exit Try
            End If

            'Transform input file with xslt file
            aErrorStep = 30
            aCompiledXSL = New XslCompiledTransform
            If (aCompiledXSL Is Nothing) Then
                AddError("Xslt- Xslt compiler allocation operation failed. Xml transformation is aborded.|" & theXSLfile, False, False, True, True, TypeOfLog.LogError)
                Exit Try
            End If

            ' Nothing for settings applies the default XsltSettings, and a Nothing resolver leaves
            ' external stylesheet references unresolved at compile time.
            aCompiledXSL.Load(xslDoc, Nothing, Nothing)

            'Transform output declaration
            aErrorStep = 40
            results = New StringBuilder()
            If (results Is Nothing) Then
                AddError("Xslt- Transform Xslt builder allocation operation failed. Xml transformation is aborded.|" & theXSLfile, False, False, True, True, TypeOfLog.LogError)
                Exit Try
            End If

            'Xml writer settings declaration
            aErrorStep = 50
            aXmlWriterSettings = New XmlWriterSettings
            If (aXmlWriterSettings Is Nothing) Then
                AddError("Xslt- Xml writer allocation operation failed. Xml transformation is aborded.|" & theXSLfile, False, False, True, True, TypeOfLog.LogError)
                Exit Try
            End If
            aXmlWriterSettings.ConformanceLevel = ConformanceLevel.Auto

            'Document creation
            aErrorStep = 60

            ' The writer takes the stylesheet's own xsl:output settings, which only exist after
            ' Load, so the stylesheet decides output method, encoding and indentation.
            writer = System.Xml.XmlWriter.Create(results, aCompiledXSL.OutputSettings)

            If (writer Is Nothing) Then
                AddError("Xslt- Html document creation operation failed. Xml transformation is aborded.|" & theXSLfile, False, False, True, True, TypeOfLog.LogError)
                Exit Try
            End If

            'Xslt transformation
            aErrorStep = 70
            aCompiledXSL.Transform(aInputReader, Nothing, writer, New XmlUrlResolver)
            Select Case theFormat
                Case formatXSLT.XML
                    'XML output 
                    aErrorStep = 80

                    Dim xmlDoc As New XmlDocument
                    If (xmlDoc Is Nothing) Then
                        AddError("Xslt- Xml document creation operation failed. Xml transformation is aborded.|" & theXSLfile, False, False, True, True, TypeOfLog.LogError)
                        Exit Try
                    End If
                    aErrorStep = 85

                    ' Setting InnerXml reparses the text, so the stylesheet must produce one
                    ' well-formed root element. A text result such as two sibling elements throws
                    ' here, is logged as ERR-#85, and the method returns Nothing.
                    xmlDoc.InnerXml = results.ToString
                    aResult = xmlDoc

                Case Else
                    'Raw text output 
                    aErrorStep = 90

                    ' Text mode skips any parsing, so output that is not well-formed XML is still
                    ' returned unchanged.
                    aResult = results.ToString

            End Select

        Catch ex As Exception
            ' The logged message gives the stage number, then the stylesheet path in brackets,
            ' then the exception text after a pipe; aResult keeps whatever it held before the
            ' throw.
            AddError("Xslt- getting Xslt data operation failed: " _
                     & "ERR-#" & aErrorStep & " [" & theXSLfile & "]|" _
                     & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Finally
            'free memory
            xslDoc = Nothing
            aInputReader = Nothing
            aCompiledXSL = Nothing
            results = Nothing
            aXmlWriterSettings = Nothing
            writer = Nothing
        End Try

        Return aResult
    End Function

End Module
