' Lists the target formats an export can be written to.
Namespace Extension
Public Enum ExportToFormat
    Word2003XML
    Excel2003XML
    CSV
    HTML
    XML
    itextSharpXML
    PDFtextSharpXML
    Word2007
    Excel2007
End Enum
End Namespace
