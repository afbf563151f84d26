''' <summary>
''' Maps a type string to a new communication object, with one default for unmatched values.
''' </summary>
Module KommunikationsFactory
    Public Function GenerateComClass(ByVal Type As String) As AbstraktKommunikation
        Select Case Type
            Case "HID"
                Return New ObrivoUSBPort
            ' Any value except "HID", including Nothing, yields ObrivoCom.
            Case Else
                Return New ObrivoCom
        End Select
    End Function
End Module
