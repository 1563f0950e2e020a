''' <summary>
''' Nome e valore di un parametro da passare a un foglio XSLT.
''' </summary>
Public Structure XSLTArgument
    Public Name As String
    Public Value As Object
End Structure
