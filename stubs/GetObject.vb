' Stand-in for Visual Basic's GetObject(, class), which under Mono raises error 5 for any class where
' Windows raises 429 when no instance of it runs. Standing in the global namespace, it is found before
' Microsoft.VisualBasic's. It returns the running stand-in Outlook, else raises 429.
Public Module RunningObjects
    Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
        Dim running = Microsoft.Office.Interop.Outlook.Application.Running
        If [Class] = "Outlook.Application" AndAlso running IsNot Nothing Then Return running
        Err.Raise(429, , "ActiveX component can't create object")
        Return Nothing
    End Function
End Module
