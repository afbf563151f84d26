Class Identifier
    ''' <summary>
    ''' Each type is a separate bit, so several can be combined into one mask with Or.
    ''' </summary>
    Enum IdentifierTypes
        idConst = 1
        idVariable = 2
        idFunction = 4
        idSub = 8
    End Enum


    Public name As String 'Name of the identifier
    Public Value As Object 'Numeric or string value of this identifier
    Public idType As IdentifierTypes
    Public address As Short
    Public formalParameters As Collection 'Collection of formal parameters of the idType
End Class
