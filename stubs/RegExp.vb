' Stand-in for the COM class VBScript.RegExp, which CreateObject finds here by its ProgId; there is
' no COM under Mono. It keeps the members that getParm calls and hands the matching on to
' System.Text.RegularExpressions. As in VBScript with Global off, Execute finds the first match.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace VBScript

    <ProgId("VBScript.RegExp")>
    Public Class RegExp
        Public Property Pattern As String

        Public Function Execute(ByVal sourceString As String) As MatchCollection
            Return New MatchCollection(Regex.Match(sourceString, Pattern))
        End Function
    End Class

    Public Class MatchCollection
        Private ReadOnly found As Text.RegularExpressions.Match

        Friend Sub New(ByVal found As Text.RegularExpressions.Match)
            Me.found = found
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return If(found.Success, 1, 0)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Match
            Get
                Return New Match(found)
            End Get
        End Property
    End Class

    Public Class Match
        Public ReadOnly Property SubMatches As SubMatches

        Friend Sub New(ByVal found As Text.RegularExpressions.Match)
            SubMatches = New SubMatches(found.Groups)
        End Sub
    End Class

    ''' <summary>The capture groups of a match, the first at index 0.</summary>
    Public Class SubMatches
        Private ReadOnly groups As GroupCollection

        Friend Sub New(ByVal groups As GroupCollection)
            Me.groups = groups
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return groups.Count - 1
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As String
            Get
                Return groups(index + 1).Value
            End Get
        End Property
    End Class
End Namespace
