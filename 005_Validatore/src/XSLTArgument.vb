''' <summary>
''' Name and value of a parameter to pass to an XSLT stylesheet.
''' </summary>
Public Structure XSLTArgument
    Public Name As String
    Public Value As Object
End Structure
