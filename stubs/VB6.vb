' Stand-in for the members of Microsoft.VisualBasic.Compatibility.VB6 that the forms call; that
' library is not to be had here.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' Gathers radio buttons under indexes and raises CheckedChanged for each of them, with the
    ''' button as sender.
    ''' </summary>
    Public Class RadioButtonArray
        Inherits Component
        Implements ISupportInitialize

        Public Event CheckedChanged As EventHandler
        Private ReadOnly indexes As New System.Collections.Generic.Dictionary(Of RadioButton, Short)

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal button As RadioButton, ByVal index As Short)
            indexes(button) = index
            AddHandler button.CheckedChanged, AddressOf Button_CheckedChanged
        End Sub

        Public Function GetIndex(ByVal button As RadioButton) As Short
            Return indexes(button)
        End Function

        Private Sub Button_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent CheckedChanged(sender, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Module Support

        Public Function GetItemString(ByVal list As ComboBox, ByVal index As Integer) As String
            Return list.GetItemText(list.Items(index))
        End Function

        ''' <summary>
        ''' Formats an OADate number with a VB6 date style: m right after an hour means
        ''' minutes, otherwise the month; h counts 0 to 23.
        ''' </summary>
        Public Function Format(ByVal expression As Object, ByVal style As String) As String
            Dim netStyle As String = ""
            Dim afterHour As Boolean
            For Each run As Match In Regex.Matches(style, "(.)\1*")
                Select Case run.Value(0)
                    Case "h"c
                        netStyle &= run.Value.ToUpper()
                        afterHour = True
                    Case "m"c
                        netStyle &= If(afterHour, run.Value, run.Value.ToUpper())
                        afterHour = False
                    Case Else
                        netStyle &= run.Value
                        If Char.IsLetter(run.Value(0)) Then afterHour = False
                End Select
            Next
            Return Date.FromOADate(CDbl(expression)).ToString(netStyle, Globalization.CultureInfo.InvariantCulture)
        End Function
    End Module
End Namespace
