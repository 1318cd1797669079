' Drives a running or newly started Outlook through late-bound COM calls to list inbox and sent
' mail in two list views, show, open or print a chosen message, and send a prepared order mail. On
' load the form is centred and Test runs, which reads the account names and then rebuilds the
' inbox list through post. Listing and lookup walk a folder with the same rule: an item gets the
' next number only when its received time is later than the last numbered one, and that number is
' the row's first column. A click re-walks the folder and matches that number, so both walks must
' keep the same rule. OffApp supplies the application object and records in blnTMP when it had to
' start one.
Namespace Outlook
Public Class Form4
    ''' <summary>
    ''' Set by OffApp when it had to start Outlook itself; the listing routines quit that instance
    ''' and reset the flag, while ausg and Listview1_Click only reset it.
    ''' </summary>
    Dim blnTMP As Boolean
    ''' <summary>
    ''' Subfolder names collected by Test; 100 is only the starting upper bound.
    ''' </summary>
    Dim adr(100) As String

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres the form in the screen's working area; for a working width of 1920 and a form
        ' 800 wide the left edge is (1920 - 800) / 2 = 560.
        Me.Location = New Point((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2, (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)
        ' Runs at load, so Outlook is contacted and the inbox list filled before the form is first
        ' used.
        Test()
    End Sub

    Private Sub cmdok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdok.Click
        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=W:\visual studio 2010\Projects\Kennw\kennw\kw.mdb;")
        Dim sql$ = "SELECT pnutzer,part FROM Param;"
        Dim cmd As New OleDb.OleDbCommand(sql$, cn)
        ' suchen is set to 0 just before the test below, so the unfiltered query ordered by
        ' pnummer is the text chosen.
        suchen = 0
        Dim aus$ = "" + tabfeld(TabIndex)
        cmd.Connection = cn
        If suchen = 0 Then
            cmd.CommandText = "select * from param order by pnummer"
        Else
            cmd.CommandText = "select * from param where " & aus$ & " order by pnummer"
        End If
        ind = 0
        k = 0
        Me.Refresh()
        ksel = k


    End Sub

    Private Sub cmdende_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdende.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Mode 3 makes ausg print the selected inbox message; merktext is then copied into the
        ' box, and it keeps its earlier value when no row matched, because ausg assigns it only on
        ' a match.
        ausi = 3
        ausg(ausi)
        RichTextBox1.Text = merktext
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        ' empfangene mails

        Dim strTempText As String
        Dim strTempText1, strtemp As String
        Dim myOutlook, myNameSpace, myFolder, mail As Object
        Dim topic As String
        Dim I As Integer = 0
        Dim d As Date
        Dim strMsg As String
        ' Rebuilds the inbox list from scratch: rows and columns are cleared each time, so
        ' repeated clicks never duplicate entries.
        ListView2.View = View.Details
        ListView2.FullRowSelect = True
        ListView2.Items.Clear()
        ListView2.Columns.Clear()
        ListView2.Columns.Add("Nr")
        ListView2.Columns.Add("Von")
        ListView2.Columns.Add("Betr.")
        ListView2.Columns.Add("Datum")
        ListView2.Columns(0).Width = 30
        ListView2.Columns(1).Width = 250
        ListView2.Columns(2).Width = 485
        ListView2.Columns(3).Width = 113

        ' Any runtime error from here on jumps to the cleanup at L0, which reports Err.Number;
        ' normal completion also falls through to L0 with no error number set.
        On Error GoTo L0
        myOutlook = OffApp("Outlook")

        If Not myOutlook Is Nothing Then
            myNameSpace = myOutlook.Session
            ' 6 is the Outlook constant for the default Inbox folder.
            myFolder = myNameSpace.GetDefaultFolder(6)
            strMsg = myFolder.Items.Count
            If myFolder.Items.Count > 0 Then
                ' Seed below any real received time, so the first enumerated item always
                ' qualifies.
                d = "01.01.1900 00:00:00"
                ' Only items whose received time is later than the last numbered one get a row;
                ' with items received at 10:00, 09:00 and 11:00 in enumeration order, the first
                ' becomes 1, the second is skipped because 09:00 is not later than 10:00, and the
                ' third becomes 2.
                For Each mail In myFolder.Items
                    With mail
                        ' A pattern of * matches any subject string, including an empty one.
                        If .Subject Like "*" Then
                            If .ReceivedTime > d Then
                                I = I + 1
                                d = .ReceivedTime
                                strTempText1 = .SenderEmailAddress & " / " & .SenderName & _
                                " / " & .ReceivedTime & " / " & .Body
                                strtemp = .sendername
                                topic = .subject
                                Dim strTemp1 As String = .receivedtime
                                strTempText = .SenderEmailAddress & " / " & .SenderName & _
                                " / " & .ReceivedTime

                                ' The row text is the running number I, which ausg later compares
                                ' against the selected row to find this item again.
                                Dim lvwItem As ListViewItem = ListView2.Items.Add(I)
                                lvwItem.SubItems.Add(strtemp)
                                lvwItem.SubItems.Add(topic)
                                lvwItem.SubItems.Add(strTemp1)
                            End If
                        End If
                    End With
                Next
                If d <> "01.01.1900 00:00:00" Then
                End If
            Else
                MsgBox("There are " & myFolder.Items.Count & " message(s) in your inbox.")
            End If
        Else
            MsgBox("Application not installed!")
        End If
L0:
        ' Quits Outlook only when OffApp started it for this call, then clears the flag so a later
        ' call does not quit an instance it did not start.
        If Not myOutlook Is Nothing Then
            If blnTMP = True Then myOutlook.Quit : blnTMP = False
        End If
        myFolder = Nothing
        myNameSpace = Nothing
        myOutlook = Nothing
        If Err.Number <> 0 Then
            MsgBox("Error: " & Err.Number & " " & Err.Description)
        End If
    End Sub

    ''' <summary>
    ''' Returns the running application for strApp, or starts one when none is running; the result
    ''' is Nothing when GetObject fails with any error other than 429, which callers report as not
    ''' installed.
    ''' </summary>
    Private Function OffApp(strApp As String, Optional ByVal blnVisible As Boolean = True)
        On Error Resume Next
        Dim objApp As Object
        ' GetObject without a path attaches to an already running instance and raises error 429
        ' when there is none.
        objApp = GetObject(, strApp & ".Application")
        Select Case Err.Number
            Case 429
                Err.Clear()


                objApp = CreateObject(strApp & ".Application")
                ' Marks the instance as started here so the listing routines know they may quit
                ' it.
                blnTMP = True
                If blnVisible = True Then
                    ' Errors from setting Visible are cleared so they do not reach the caller's
                    ' Err check.
                    On Error Resume Next
                    objApp.Visible = True
                    Err.Clear()
                End If

        End Select
        On Error GoTo 0

        OffApp = objApp
        objApp = Nothing

    End Function

    ''' <summary>
    ''' Builds a high-importance mail item (CreateItem(0) is a mail item, Importance 2 is high),
    ''' fills its body from a text file via RichTextBox1, attaches a file, shows the item and sends
    ''' it with a keystroke.
    ''' </summary>
    Public Sub MailVersenden()
        Dim myOutlook As Object, myMail As Object
        myOutlook = CreateObject("Outlook.Application")
        myMail = myOutlook.CreateItem(0)

        With myMail
            .Subject = "Bestellung "


            .To = "orders@mail.example"
            .Importance = 2
            ' Loading the file replaces whatever RichTextBox1 showed; the body is then taken from
            ' the box's text.
            RichTextBox1.LoadFile("w:\Videothek\VBtext\L0.txt", RichTextBoxStreamType.PlainText)
            .body = RichTextBox1.Text
            .Attachments.Add("w:\Videothek\VBtext\L1181.txt")

            ' Display must come first: AppActivate below looks for a window whose title matches
            ' the subject, so the message window has to exist.
            .Display
        End With
        ' Outlook aktivieren
        Dim WshShell = CreateObject("WScript.Shell")
        ' Alt+S goes to whichever window has focus, so the mail is sent only when AppActivate
        ' brought the message window forward.
        WshShell.AppActivate(myMail.Subject)
        ' senden
        WshShell.SendKeys("%s")
        myMail = Nothing
        myOutlook = Nothing
        WshShell = Nothing

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click


        MailVersenden()


    End Sub

    Private Sub Listview2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.Click
        ' Mode 1 shows the selected inbox message's body in RichTextBox1 and stores it in
        ' merktext.
        ausi = 1
        ausg(ausi)


    End Sub

    Sub Test()
        Dim myOutlook As Object
        Dim par As String
        Dim sss As Integer = 0

        ' Fills benutzer with the account display names before the folders are walked.
        AbsenderEinlesen()
        par = benutzer(2)
        myOutlook = CreateObject("Outlook.Application")
        Dim myNameSpace As Object = myOutlook.GetNamespace("MAPI")
        par = "Anzahl accounts: " & myNameSpace.Accounts.Count

        Dim Ordner As Object
        Dim Unterordner As Object
        Dim ordname As String
        ' Walks every top-level folder and its direct subfolders; post is called once per
        ' subfolder, so the inbox list is rebuilt that many times, and not at all when no
        ' subfolder exists.
        For Each Ordner In myNameSpace.Folders
            ordname = Ordner.Name
            For Each Unterordner In Ordner.Folders
                sss = sss + 1
                Debug.Print(" " & Unterordner.Name)
                ' Filling starts at 1; adr grows when there are more subfolders than it holds.
                If sss > UBound(adr) Then ReDim Preserve adr(sss)
                adr(sss) = " " & Unterordner.Name
                post()


            Next Unterordner
        Next Ordner

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' gesendete mails
        Dim strTempText As String
        Dim strTempText1, strtemp As String
        Dim myOutlook, myNameSpace, myFolder, mail As Object
        Dim topic As String
        Dim I As Integer = 0
        Dim d As Date
        Dim strMsg As String
        ' Same listing as the inbox handler, but for sent mail, with the recipients in the second
        ' column.
        ListView1.View = View.Details
        ListView1.FullRowSelect = True
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ListView1.Columns.Add("Nr")
        ListView1.Columns.Add("An")
        ListView1.Columns.Add("Betr.")
        ListView1.Columns.Add("Datum")
        ListView1.Columns(0).Width = 30
        ListView1.Columns(1).Width = 250
        ListView1.Columns(2).Width = 485
        ListView1.Columns(3).Width = 113

        On Error GoTo L0
        myOutlook = OffApp("Outlook")

        If Not myOutlook Is Nothing Then
            myNameSpace = myOutlook.Session
            ' 5 is the Outlook constant for the default Sent Items folder; Listview1_Click uses
            ' the same constant so its numbering matches these rows.
            myFolder = myNameSpace.GetDefaultFolder(5)
            strMsg = myFolder.Items.Count
            If myFolder.Items.Count > 0 Then
                d = "01.01.1900 00:00:00"
                For Each mail In myFolder.Items
                    With mail
                        If .Subject Like "*" Then
                            ' Numbering follows the same later-than-last rule as the inbox list;
                            ' Listview1_Click relies on it to find the same item again.
                            If .ReceivedTime > d Then
                                I = I + 1
                                d = .ReceivedTime
                                strTempText1 = .SenderEmailAddress & " / " & .SenderName & _
                                " / " & .ReceivedTime & " / " & .Body
                                strtemp = .to
                                topic = .subject
                                Dim strTemp1 As String = .receivedtime
                                strTempText = .SenderEmailAddress & " / " & .SenderName & _
                                " / " & .ReceivedTime

                                Dim lvwItem As ListViewItem = ListView1.Items.Add(I)
                                lvwItem.SubItems.Add(strtemp)
                                lvwItem.SubItems.Add(topic)
                                lvwItem.SubItems.Add(strTemp1)
                            End If
                        End If
                    End With
                Next
                If d <> "01.01.1900 00:00:00" Then
                End If
            Else
                MsgBox("There are " & myFolder.Items.Count & " message(s) in your inbox.")
            End If
        Else
            MsgBox("Application not installed!")
        End If
L0:
        If Not myOutlook Is Nothing Then
            If blnTMP = True Then myOutlook.Quit : blnTMP = False
        End If
        myFolder = Nothing
        myNameSpace = Nothing
        myOutlook = Nothing
        If Err.Number <> 0 Then
            MsgBox("Error: " & Err.Number & " " & Err.Description)
        End If
    End Sub

    Private Sub Listview1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ' gesendete mails
        Dim strTempText As String
        Dim strTempText1, strtemp As String
        Dim myOutlook, myNameSpace, myFolder, mail As Object
        Dim intCount As Integer
        Dim topic As String
        Dim I As Integer = 0
        Dim d As Date
        ' Keeps the text of the last selected row; with no selection smvon keeps its previous
        ' value.
        For Each item As ListViewItem In ListView1.SelectedItems
            smvon = item.Text
        Next
        On Error GoTo L0
        myOutlook = OffApp("Outlook")
        ' Cleared first, so the box stays empty when no item carries the selected number.
        RichTextBox2.Text = ""
        If Not myOutlook Is Nothing Then
            myNameSpace = myOutlook.Session
            myFolder = myNameSpace.GetDefaultFolder(5)
            intCount = myFolder.Items.Count
            If myFolder.Items.Count > 0 Then
                d = "01.01.1900 00:00:00"
                ' Re-walks the sent folder with the listing rule and does not stop at a match; the
                ' body shown is that of the item numbered smvon.
                For Each mail In myFolder.Items
                    With mail
                        If .Subject Like "*" Then
                            If .ReceivedTime > d Then
                                I = I + 1
                                d = .ReceivedTime

                                strTempText1 = .SenderEmailAddress & " / " & .SenderName & _
                                    " / " & .ReceivedTime & " / " & .Body
                                If I = smvon Then
                                    RichTextBox2.Text = (.body)
                                End If
                                strtemp = .to
                                topic = .sendername
                                Dim strTemp1 As String = .receivedtime
                                strTempText = .SenderEmailAddress & " / " & .SenderName & _
                                " / " & .ReceivedTime
                            End If
                        End If
                    End With
                Next
                If d <> "01.01.1900 00:00:00" Then
                End If
            Else
                MsgBox("There are " & myFolder.Items.Count & " message(s) in your inbox.")
            End If
        Else
            MsgBox("Application not installed!")
        End If

L0:
        If Not myOutlook Is Nothing Then
            ' Only the flag is reset here; an instance started for this lookup is not quit.
            If blnTMP = True Then
                blnTMP = False
            End If
        End If
        myFolder = Nothing
        myNameSpace = Nothing
        myOutlook = Nothing
        If Err.Number <> 0 Then
            MsgBox("Error: " & Err.Number & " " & Err.Description)
        End If

    End Sub

    ''' <summary>
    ''' Numbers accounts from 1 into benutzer and returns their display names, each followed by a
    ''' semicolon; for accounts A and B the result is "A;B;", and with no accounts the
    ''' never-assigned string, Nothing, is returned.
    ''' </summary>
    Public Function AbsenderEinlesen() As String
        Dim intabs As Integer
        Dim strAbsender As String
        ' Uses the early-bound interop types, unlike the rest of the form, which goes through
        ' Object.
        Dim MyOutlookApp As New Microsoft.Office.Interop.Outlook.Application
        Dim MyOutlookMAPI As Microsoft.Office.Interop.Outlook.NameSpace
        Dim act As Microsoft.Office.Interop.Outlook.Account

        MyOutlookMAPI = MyOutlookApp.GetNamespace("MAPI")

        For Each act In MyOutlookMAPI.Accounts
            intabs = intabs + 1
            benutzer(intabs) = act.DisplayName
            strAbsender = strAbsender & act.DisplayName & ";"
        Next

        Return strAbsender

    End Function
    ''' <summary>
    ''' Inbox listing identical to the inbox button handler, called by Test once per subfolder.
    ''' </summary>
    Private Sub post()
        Dim strTempText As String
        Dim strTempText1, strtemp As String
        Dim myOutlook, myNameSpace, myFolder, mail As Object
        Dim topic As String
        Dim I As Integer = 0
        Dim d As Date
        ListView2.View = View.Details
        ListView2.FullRowSelect = True
        ListView2.Items.Clear()
        ListView2.Columns.Clear()
        ListView2.Columns.Add("Nr")
        ListView2.Columns.Add("Von")
        ListView2.Columns.Add("Betr.")
        ListView2.Columns.Add("Datum")
        ListView2.Columns(0).Width = 30
        ListView2.Columns(1).Width = 250
        ListView2.Columns(2).Width = 485
        ListView2.Columns(3).Width = 113

        On Error GoTo L0
        myOutlook = OffApp("Outlook")

        If Not myOutlook Is Nothing Then
            myNameSpace = myOutlook.Session
            myFolder = myNameSpace.GetDefaultFolder(6)
            If myFolder.Items.Count > 0 Then
                d = "01.01.1900 00:00:00"
                For Each mail In myFolder.Items
                    With mail
                        If .Subject Like "*" Then
                            If .ReceivedTime > d Then
                                I = I + 1
                                d = .ReceivedTime
                                strTempText1 = .SenderEmailAddress & " / " & .SenderName & _
                                " / " & .ReceivedTime & " / " & .Body
                                strtemp = .sendername
                                topic = .subject
                                Dim strTemp1 As String = .receivedtime
                                strTempText = .SenderEmailAddress & " / " & .SenderName & _
                                " / " & .ReceivedTime

                                Dim lvwItem As ListViewItem = ListView2.Items.Add(I)
                                lvwItem.SubItems.Add(strtemp)
                                lvwItem.SubItems.Add(topic)
                                lvwItem.SubItems.Add(strTemp1)
                            End If
                        End If
                    End With
                Next
                If d <> "01.01.1900 00:00:00" Then
                End If
            Else
                MsgBox("There are " & myFolder.Items.Count & " message(s) in your inbox.")
            End If
        Else
            MsgBox("Application not installed!")
        End If
L0:
        If Not myOutlook Is Nothing Then
            ' Same quit-only-if-started rule as the other listing routines.
            If blnTMP = True Then myOutlook.Quit : blnTMP = False
        End If
        myFolder = Nothing
        myNameSpace = Nothing
        myOutlook = Nothing
        If Err.Number <> 0 Then
            MsgBox("Error: " & Err.Number & " " & Err.Description)
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ausi = 2
        ausg(ausi)
        RichTextBox1.Text = merktext
    End Sub

    ''' <summary>
    ''' Finds the inbox item whose running number equals the selected row in ListView2 and acts on
    ''' it according to ausi.
    ''' </summary>
    Private Sub ausg(ausi)
        ' empfangene mails
        Dim strTempText As String
        Dim strTempText1, strtemp As String
        Dim myOutlook, myNameSpace, myFolder, mail As Object
        Dim intCount As Integer
        Dim topic As String
        Dim I As Integer = 0
        Dim d As Date
        ' Takes the last selected row's text as the number to look for.
        For Each item As ListViewItem In ListView2.SelectedItems
            smvon = item.Text
        Next
        On Error GoTo L0
        myOutlook = OffApp("Outlook")
        ' Cleared before the search. For ausi 1 to 3 the found item's body is stored in merktext,
        ' which the callers show.
        RichTextBox1.Text = ""
        If Not myOutlook Is Nothing Then
            myNameSpace = myOutlook.Session
            myFolder = myNameSpace.GetDefaultFolder(6)
            intCount = myFolder.Items.Count
            If myFolder.Items.Count > 0 Then
                d = "01.01.1900 00:00:00"
                For Each mail In myFolder.Items
                    With mail
                        If .Subject Like "*" Then
                            ' Numbering must match post and the inbox button handler exactly, or
                            ' the selected row maps to a different message.
                            If .ReceivedTime > d Then
                                I = I + 1
                                d = .ReceivedTime

                                strTempText1 = .SenderEmailAddress & " / " & .SenderName & _
                                    " / " & .ReceivedTime & " / " & .Body
                                If I = smvon Then

                                    ' 1 shows and stores the body, 2 stores it and opens the
                                    ' item, 3 stores the body and prints it. Any other value
                                    ' takes the last branch, which changes nothing visible.
                                    If ausi = 1 Then
                                        merktext = (.body)
                                        RichTextBox1.Text = (.body)
                                        ' Exit For stops at the first match, so only one item is
                                        ' shown, opened or printed.
                                        Exit For
                                    ElseIf ausi = 2 Then
                                        merktext = (.body)
                                        ' A true argument to Display opens the item as a modal
                                        ' window.
                                        mail.display(1)
                                        Exit For
                                    ElseIf ausi = 3 Then
                                        merktext = (.body)
                                        mail.PrintOut()
                                        Exit For
                                    Else
                                        strtemp = .senderemailaddress
                                        topic = .sendername
                                        Dim strTemp1 As String = .receivedtime
                                        strTempText = .SenderEmailAddress & " / " & .SenderName & _
                                        " / " & .ReceivedTime

                                    End If
                                End If
                            End If
                        End If
                    End With
                Next
                If d <> "01.01.1900 00:00:00" Then
                End If
            Else
                MsgBox("There are " & myFolder.Items.Count & " message(s) in your inbox.")
            End If
        Else
            MsgBox("Application not installed!")
        End If

L0:
        If Not myOutlook Is Nothing Then
            ' Only the flag is reset; Outlook is left running even when OffApp started it for this
            ' call.
            If blnTMP = True Then
                blnTMP = False
            End If
        End If
        myFolder = Nothing
        myNameSpace = Nothing
        myOutlook = Nothing
        If Err.Number <> 0 Then
            MsgBox("Error: " & Err.Number & " " & Err.Description)
        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Mode 2 opens the selected inbox message in Outlook; RichTextBox1 then gets merktext.
        ausi = 2
        ausg(ausi)
        RichTextBox1.Text = merktext
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Same as Button1: prints the selected inbox message and then shows merktext.
        ausi = 3
        ausg(ausi)
        RichTextBox1.Text = merktext
    End Sub
End Class
End Namespace
