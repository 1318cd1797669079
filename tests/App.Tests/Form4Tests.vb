Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Form4 over the Outlook stand-in, against a mail store that each test writes.
Public Class Form4Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own random folder under the
    ''' temp path, and Dispose deletes it.
    ''' </summary>
    Private ReadOnly Store As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ' What each modal window showed, in order: a message box's text, a mail window's title; and
    ' the message of each error that a form's handler let through.
    Private ReadOnly Shown As New List(Of String)
    ''' <summary>
    ''' A 50 ms Windows Forms timer ticks inside the message loop that a modal dialog runs, so it
    ''' can close message boxes and modal mail windows that would otherwise block the test.
    ''' </summary>
    Private WithEvents Closer As New Timer With {.Interval = 50, .Enabled = True}
    ''' <summary>
    ''' Kept so that Dispose can dispose the form that Open made.
    ''' </summary>
    Private Opened As Outlook.Form4

    ''' <summary>
    ''' Builds one account folder, "Laden", with two Inbox mails and one sent mail. The variable
    ''' must be set before any form is built, because the mail application object reads it when it
    ''' is constructed.
    ''' </summary>
    Public Sub New()
        WriteMail("Inbox", "Anfrage", "Eva Roth", "laden@mail.example", "2026-01-01 08:00:00", "Erste Mail")
        WriteMail("Inbox", "Angebot", "Max Kern", "laden@mail.example", "2026-01-02 09:00:00", "Zweite Mail")
        WriteMail("Sent Items", "Antwort", "Laden", "eva@mail.example", "2026-01-03 10:00:00", "Gesendet")
        Environment.SetEnvironmentVariable("OUTLOOK_STORE", Store)
        ' Exceptions that escape a form's event handler then land in Shown instead of the default
        ' error dialog, so Assert.Empty(Shown) also fails on errors.
        AddHandler Application.ThreadException, AddressOf Unhandled
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ThreadException is a shared event; left attached, it would keep calling this finished
        ' test's handler.
        RemoveHandler Application.ThreadException, AddressOf Unhandled
        Closer.Dispose()
        Opened?.Dispose()
        ' Recursive, so it also removes any mails that Send filed during the test.
        Directory.Delete(Store, True)
    End Sub

    ''' <summary>
    ''' Removing the colons from the time gives file names that sort in time order, and Items reads
    ''' files in ordinal name order. Each mail has only the five header lines and a blank line
    ''' before the body, which is the layout that MailItem.Read splits on.
    ''' </summary>
    Private Sub WriteMail(folder As String, subject As String, sender As String, receiver As String, time As String, body As String)
        Dim dir = Path.Combine(Store, "Laden", folder)
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, time.Replace(":", "") & ".txt"),
            $"Subject: {subject}{vbLf}SenderName: {sender}{vbLf}To: {receiver}{vbLf}ReceivedTime: {time}{vbLf}{vbLf}{body}")
    End Sub

    Private Sub Unhandled(sender As Object, e As Threading.ThreadExceptionEventArgs)
        Shown.Add(e.Exception.Message)
    End Sub

    ''' <summary>
    ''' The list is copied with ToList before any Close, because closing changes OpenForms. A
    ''' message box form keeps its text in a private field named msgbox_text. A modal window that
    ''' has no such field, such as a displayed mail, is recorded by its title.
    ''' </summary>
    Private Sub Closer_Tick(sender As Object, e As EventArgs) Handles Closer.Tick
        For Each window In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
            Dim message = window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Shown.Add(If(message Is Nothing, window.Text, CStr(message.GetValue(window))))
            window.Close()
        Next
    End Sub

    ''' <summary>
    ''' Show raises Load, which fills ListView2 from the Inbox.
    ''' </summary>
    Private Function Open() As Outlook.Form4
        Opened = New Outlook.Form4
        Opened.Show()
        Return Opened
    End Function

    ''' <summary>
    ''' ListView has no PerformClick, so the protected OnClick is invoked through reflection after
    ''' the row, counted from 0, is selected.
    ''' </summary>
    Private Shared Sub Pick(list As ListView, row As Integer)
        list.Items(row).Selected = True
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The first three cells are joined with "|": the running number from 1, then the sender or
    ''' recipient, then the subject.
    ''' </summary>
    Private Shared Function Rows(list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Take(3).Select(Function(s) s.Text))).ToArray()
    End Function

    <Fact>
    Public Sub Load_ListsTheInbox()
        Dim form = Open()
        Assert.Equal({"1|Eva Roth|Anfrage", "2|Max Kern|Angebot"}, Rows(form.ListView2))
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub Load_ReadsAStoreWithMoreThan100Folders()
        For n = 1 To 100
            Directory.CreateDirectory(Path.Combine(Store, "Laden", "Ordner " & n))
        Next
        Assert.Equal({"1|Eva Roth|Anfrage", "2|Max Kern|Angebot"}, Rows(Open().ListView2))
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub MoreThan255Mails_AreAllListedAndShown()
        For n = 1 To 255
            ' Each time is n minutes after a fixed start, so the names are unique and sort in n
            ' order. The Inbox holds 2 + 255 = 257 mails and Sent Items holds 1 + 255 = 256.
            Dim time = New Date(2026, 2, 1).AddMinutes(n).ToString("yyyy-MM-dd HH:mm:ss")
            WriteMail("Inbox", "Mail " & n, "Ida Sand", "laden@mail.example", time, "Text " & n)
            WriteMail("Sent Items", "Mail " & n, "Laden", "ida@mail.example", time, "Text " & n)
        Next
        Dim form = Open()
        Assert.Equal(257, form.ListView2.Items.Count)
        form.Button7.PerformClick()
        Assert.Equal("257|Ida Sand|Mail 255", Rows(form.ListView2).Last())
        ' Index 256 is the 257th row, the newest Inbox mail.
        Pick(form.ListView2, 256)
        Assert.Equal("Text 255", form.RichTextBox1.Text)
        form.Button2.PerformClick()
        Assert.Equal("256|ida@mail.example|Mail 255", Rows(form.ListView1).Last())
        ' Index 255 is the 256th sent row.
        Pick(form.ListView1, 255)
        Assert.Equal("Text 255", form.RichTextBox2.Text)
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub MailLesen_ReadsTheInboxAgain()
        Dim form = Open()
        WriteMail("Inbox", "Lieferung", "Ida Sand", "laden@mail.example", "2026-01-04 07:30:00", "Dritte Mail")
        form.Button7.PerformClick()
        Assert.Equal("Von", form.ListView2.Columns(1).Text)
        Assert.Equal("3|Ida Sand|Lieferung", Rows(form.ListView2).Last())
    End Sub

    <Fact>
    Public Sub PickingAnInboxRow_ShowsItsBody()
        Dim form = Open()
        Pick(form.ListView2, 1)
        Assert.Equal("Zweite Mail", form.RichTextBox1.Text)
    End Sub

    <Fact>
    Public Sub Outlook_OpensThePickedMailModally()
        Dim form = Open()
        Pick(form.ListView2, 0)
        ' The closer records the title that Display builds, which is the subject followed by " -
        ' Message".
        form.Button3.PerformClick()
        Assert.Equal({"Anfrage - Message"}, Shown)
    End Sub

    <Fact>
    Public Sub Drucken_PrintsThePickedMail()
        Dim form = Open()
        ' PrintOut writes the mail text to standard output, so the output is captured here.
        Dim printed As New StringWriter, stdout = Console.Out
        Console.SetOut(printed)
        form.ListView2.Items(1).Selected = True
        form.Button5.PerformClick()
        Console.SetOut(stdout)
        Assert.Contains("Subject: Angebot", printed.ToString())
        Assert.EndsWith("Zweite Mail", printed.ToString().TrimEnd())
        Assert.Equal("Zweite Mail", form.RichTextBox1.Text)
    End Sub

    <Fact>
    Public Sub GesendetLesen_ListsSentItems()
        Dim form = Open()
        form.Button2.PerformClick()
        Assert.Equal("An", form.ListView1.Columns(1).Text)
        Assert.Equal({"1|eva@mail.example|Antwort"}, Rows(form.ListView1))
    End Sub

    <Fact>
    Public Sub PickingASentRow_ShowsItsBody()
        Dim form = Open()
        form.Button2.PerformClick()
        Pick(form.ListView1, 0)
        Assert.Equal("Gesendet", form.RichTextBox2.Text)
    End Sub

    <Fact>
    Public Sub MailSenden_LeavesTheOrderInSentItems()
        ' Button8 sends this file's text as the order's body; the assertions below look for it at
        ' the end of the sent file.
        File.WriteAllText("w:\Videothek\VBtext\L0.txt", "Zwei Filme, bitte.")
        Dim form = Open()
        form.Button8.PerformClick()
        form.Button2.PerformClick()
        Assert.Equal("2|orders@mail.example|Bestellung", Rows(form.ListView1).Last())
        ' The sent order is expected in the Sent Items file with the greatest name.
        Dim order = File.ReadAllText(Directory.GetFiles(Path.Combine(Store, "Laden", "Sent Items")).Max())
        Assert.Contains("Attachment: w:\Videothek\VBtext\L1181.txt", order)
        Assert.EndsWith(vbLf & vbLf & "Zwei Filme, bitte.", order)
        ' Send closes the window that Display opened, so no window titled with the subject may
        ' stay open.
        Assert.Empty(Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Text.StartsWith("Bestellung")))
    End Sub

    <Fact>
    Public Sub Ok_BuildsTheQueryWithoutError()
        Dim form = Open()
        ' Passes only if building the query raised no error and showed no message box.
        form.cmdok.PerformClick()
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub Abbrechen_ClosesTheForm()
        Dim form = Open()
        form.cmdende.PerformClick()
        ' Closing a form shown with Show disposes it.
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub EmptyInbox_IsReported()
        For Each mail In Directory.GetFiles(Path.Combine(Store, "Laden", "Inbox"))
            File.Delete(mail)
        Next
        Dim form = Open()
        ' Load reports the count in a message box, which the closer records.
        Assert.Contains("There are 0 message(s) in your inbox.", Shown)
        Assert.Empty(form.ListView2.Items)
    End Sub

    <Fact>
    Public Sub NoOutlook_IsReported()
        ' CreateObject registers a running instance and Quit clears it, so GetObject then finds
        ' none. With the store pointing at a missing folder, a new instance also fails in its
        ' constructor.
        CreateObject("Outlook.Application").Quit()
        Environment.SetEnvironmentVariable("OUTLOOK_STORE", Path.Combine(Store, "missing"))
        Dim form As New Outlook.Form4
        ' The form is never shown, so the click is invoked through reflection instead of
        ' PerformClick.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.Button7, {EventArgs.Empty})
        Assert.Equal("Application not installed!", Shown.First())
    End Sub
End Class
