Option Strict Off
Option Explicit On

Public Class VBHelpers

    ' JavaScript words that cannot name a window or an object.
    Private Shared ReadOnly JsReserved() As String = Split("break case catch class const continue debugger default delete do else enum export extends false finally for function if import in instanceof new null return super switch this throw true try typeof var void while with yield let static implements interface package private protected public await")

    ''' <summary>
    ''' Gives every button of the control tree the same flat look.
    ''' </summary>
    Public Shared Sub LMInitControlsButton(ByVal controls As Control.ControlCollection)
        For Each ctrl As Control In controls
            If TypeOf ctrl Is Button Then
                CType(ctrl, Button).FlatStyle = FlatStyle.Flat
                CType(ctrl, Button).FlatAppearance.BorderColor = SystemColors.ControlDark
            End If
            LMInitControlsButton(ctrl.Controls)
        Next
    End Sub

    ''' <summary>
    ''' True when name may be used as a JavaScript name: a letter, "_" or "$" first, then letters,
    ''' digits, "_" or "$", and not a reserved word.
    ''' </summary>
    Public Function IsObjectNameValid(ByVal kernel As CLMKernel, ByVal name As String) As Boolean
        If name = "" Then Return False
        If Not (Char.IsLetter(name(0)) Or name(0) = "_" Or name(0) = "$") Then Return False
        For Each c As Char In name
            If Not (Char.IsLetterOrDigit(c) Or c = "_" Or c = "$") Then Return False
        Next
        Return Array.IndexOf(JsReserved, name) = -1
    End Function

End Class
