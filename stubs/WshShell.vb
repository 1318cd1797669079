' Stand-in for the Windows Script Host shell (ProgId WScript.Shell), which Form4 makes with CreateObject
' to send a displayed mail with Alt+S. Mono's own SendKeys does not press a button's mnemonic.
Imports System.Runtime.InteropServices

Namespace IWshRuntimeLibrary

    <ProgId("WScript.Shell")>
    Public Class WshShell
        Private Target As Form

        ' Activates the newest open window whose title starts with the given title.
        Public Function AppActivate(title As String) As Boolean
            Target = System.Windows.Forms.Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Text.StartsWith(title))
            If Target IsNot Nothing Then Target.Activate()
            Return Target IsNot Nothing
        End Function

        ' "%" and a letter is Alt with that letter: it presses the active window's button with that
        ' mnemonic. Other keys go to Windows Forms' SendKeys.
        Public Sub SendKeys(keys As String)
            If keys.Length = 2 AndAlso keys(0) = "%"c AndAlso Target IsNot Nothing Then
                Dim pressed = Target.Controls.OfType(Of Button)().FirstOrDefault(Function(b) Control.IsMnemonic(keys(1), b.Text))
                If pressed IsNot Nothing Then pressed.PerformClick() : Return
            End If
            System.Windows.Forms.SendKeys.SendWait(keys)
        End Sub
    End Class
End Namespace
