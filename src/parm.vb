''' <summary>
''' Groups nine String fields as one value type without any methods.
''' </summary>
Public Structure parm
    Dim title As String
    Dim beatstr As String
    Dim m As String
    Dim s As String
    Dim a As String
    Dim g As String
    Dim d As String
    Dim f As String
    Dim memo As String

End Structure
