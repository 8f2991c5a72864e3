Option Strict Off
Option Explicit On

''' <summary>
''' Lets the user pick a gadget from lbGadgets, which the caller fills. blnOkPressed is True
''' when OK was pressed with a gadget selected.
''' </summary>
Public Class FormGadget

    Public blnOkPressed As Boolean = False

    Public Sub New(ByVal kernel As CLMKernel)
        InitializeComponent()
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        If lbGadgets.SelectedItem Is Nothing Then Exit Sub
        blnOkPressed = True
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
