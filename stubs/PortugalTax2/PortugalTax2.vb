' Stand-in for the tax-signature module PortugalTax2 (the certified-invoicing signature of the
' Portuguese tax rules), which can't be had here. It signs the given text with RSA-SHA1 and
' returns the signature in Base64, like the real module, but with a key of this stand-in's own
' (a 1024-bit key below), not a certified one.
Imports System.Security.Cryptography
Imports System.Text

Public Module PortugalTax2

    Private Const vChavePrivada As String = "<RSAKeyValue><Modulus>t5yso7JzQqOEnvXa10YHe70wzT5yYUxj7Bn1r12piI40qGbdXhODFzvEXCglrE6pqoW9Pc0y2745TdJjxgLU+d0qVdRKUhSHDM3X7+uQnzIVJPUNScHL26KP9QhbuRrkeXNyDqW6SZJIIbmWJZDgecLu8LED3SDKwZADUxnGTLs=</Modulus><Exponent>AQAB</Exponent><P>yTX8cP9jCZ7eDHuQWORdm35mxInrF2hbPuH5HzGRniL3eAhk9t69jVW7wm2o58kAXJkSepkvs6f+S9s2K79LZw==</P><Q>6ZvnzTYp+Xv7yT9Rr3wwxVB/CEheovXwMXZxvVccSj6259blmNuVKBXUVFnwoeNoE5a8XdcwOb6o9ndyXRHzjQ==</Q><DP>jqQS/hhOoXdaewbt4dai9aS6PgJ4AvQcG4wfC5ocXTr0rMdmrAxj3Fo27TLIVukLtJlfnEIUqwwhHq2czY6jaQ==</DP><DQ>WTz4OJkHQcmN7lukzZ9oVgeg7z4OALxoS8zOOCDtqqL4ZenefRzshoqIOMy+smjXWhxLyqEoR/bAPp50bn8sBQ==</DQ><InverseQ>Lerd4m/f7sht/olyTi6lJtqnxyWXn9rw7Q58kvAqjSPSKR49aSuIWrIINcpvbYUiBGClTdtAXA07vvn13VGiUw==</InverseQ><D>RNp74ucIUfT/xpxrdE7Of5hytIS2X8ZFskQJ3blB2fN5y6zHVn/6qLvA5s4nUnYtKcT9Mi/A4qZy1rwOrjJhqq42fGHLaBsgd/yS6KJJZAUWUpjDhz9B1tD+AtJsUcafRYgRgXa+hdRM4lArJFePLu/YvNh6dnjPEQ4RMeUqAAE=</D></RSAKeyValue>"

    ' vTexto: "data;dataHora;numeroDocumento;total;hashAnterior"
    Public Function Pt_CreateSignatureWithKeyAsString(vTexto As String) As String
        Using vRSA As New RSACryptoServiceProvider()
            vRSA.FromXmlString(vChavePrivada)
            Return Convert.ToBase64String(vRSA.SignData(Encoding.UTF8.GetBytes(vTexto), New SHA1CryptoServiceProvider()))
        End Using
    End Function

End Module
