' Stand-in for DAO (Data Access Objects), a Windows COM library that no package serves here.
' Module1 only declares variables of type DAO.Database; nothing calls a member of it.
Namespace DAO
    Public Class Database
    End Class
End Namespace
