Namespace Outlook
''' <summary>
''' Has no members; Module1 declares its public ws field with this type.
''' </summary>
Public Class Workspace

End Class
End Namespace
