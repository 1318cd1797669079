Imports Microsoft.Office.Interop
Imports System.Activator
Namespace Outlook
Module Module1

    Public ws As Workspace
    Public DB As DAO.Database, cb As DAO.Database
    Public prog As String, puser As String, pkw As String, dateiname As String, art As String, prog1 As String, user1 As String, pw1 As String, pnutzerold As String
    Public dbnummer(10000) As Integer, dbnutzer(10000) As String, dbart(10000) As String, dbbetreuer(10000) As String, dbbemerkung(10000) As String, dbuser(10000) As String, dbkennwort(10000) As String, dbdatum(10000) As String, dbtelefon(10000) As String
    Public fnummer(10000) As Integer, tabnr(10000) As String, ind As Integer, k As Integer, lwert As String, l As Integer
    Public tabfeld(20) As String, tabindex As Integer, kall As Integer, a As String, nrz As String, neu As Boolean, i As Integer, j As Integer, aus As String, doc As Object, ksel As Integer, suchen As Byte, znutzer As String, zverfahren As String, zkennwort As String, zdatum As String, zbetreuer As String, ztelefon As String, zbemerkung As String, otest As String, smvon As Integer, ausi As Byte
    Public dbverfahren(10000) As String
    Public feld(10000) As String, treffer(10000) As String, merktext As String
    Public dbprog(1000) As String, dbpw(1000) As String, dbliznr(1000) As String, benutzer(10) As String

    ''' <summary>
    ''' Reverses krypt by subtracting each key character's code from the matching input character's
    ''' code, reusing the key from its start when it runs out. A non-empty str needs a non-empty
    ''' pass, because Asc of an empty string raises an error.
    ''' </summary>
    Function dekrypt(ByVal str As String, ByVal pass As String) As String
        Dim keyPos As Integer
        Dim offset As Integer
        Dim dif As Integer
        keyPos = 1
        dekrypt = ""
        For offset = 1 To Len(str)
            dif = Asc(Mid(str, offset, 1))
            dif = dif - Asc(Mid(pass, keyPos, 1))
            ' Wraps negative differences modulo 255, matching krypt's subtraction of 255: a code
            ' of 45 with key code 100 gives -55, then 200.
            If dif < 0 Then dif = 255 + dif
            keyPos = keyPos + 1
            ' The key position cycles, so a three-character key applies to characters 1, 2, 3,
            ' then 1 again.
            If keyPos > Len(pass) Then keyPos = 1
            dekrypt = dekrypt & Chr(dif)
        Next

    End Function

    ''' <summary>
    ''' Adds each key character's code to the input character's code. dekrypt undoes it with the
    ''' same pass.
    ''' </summary>
    Function krypt(ByVal str As String, ByVal pass As String) As String
        Dim keyPos As Integer
        Dim offset As Integer
        Dim dif As Integer
        keyPos = 1
        krypt = ""
        For offset = 1 To Len(str)
            dif = Asc(Mid(str, offset, 1))
            dif = dif + Asc(Mid(pass, keyPos, 1))
            ' For example, 200 plus key code 100 gives 300, which becomes 45.
            If dif > 255 Then dif = dif - 255
            keyPos = keyPos + 1
            If keyPos > Len(pass) Then keyPos = 1
            krypt = krypt & Chr(dif)
        Next

    End Function

End Module
End Namespace
