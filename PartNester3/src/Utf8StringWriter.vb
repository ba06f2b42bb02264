''' <summary>
''' A StringWriter that reports UTF-8, so an XmlSerializer writes encoding="utf-8" in the header.
''' </summary>
Public Class Utf8StringWriter
    Inherits IO.StringWriter

    Public Overrides ReadOnly Property Encoding As System.Text.Encoding
        Get
            Return System.Text.Encoding.UTF8
        End Get
    End Property
End Class
