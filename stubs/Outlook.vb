' Stand-in for Outlook's automation objects (Microsoft.Office.Interop.Outlook), which need Outlook and
' COM and cannot run here: only the members that Form4 calls. The mail store is the folder named by
' the environment variable OUTLOOK_STORE: a sub-folder for each account's store, in it folders such as
' "Inbox" and "Sent Items", one text file a mail, read in file-name order: header lines
' "Name: value", a blank line, then the body.
Imports System.Globalization
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Outlook

    <ProgId("Outlook.Application")>
    Public Class Application
        ' The instance that GetObject finds; Quit ends it, as it ends the Outlook process.
        Friend Shared Running As Application
        Friend ReadOnly Store As String = Environment.GetEnvironmentVariable("OUTLOOK_STORE")

        ' With no store Outlook cannot start, as on a machine that has no Outlook.
        Public Sub New()
            If Not Directory.Exists(Store) Then Throw New IOException("No mail store: OUTLOOK_STORE names no folder.")
            Running = Me
        End Sub

        Public Property Visible As Boolean

        Public ReadOnly Property Session As [NameSpace]
            Get
                Return New [NameSpace](Me)
            End Get
        End Property

        Public Function GetNamespace(type As String) As [NameSpace]
            Return Session
        End Function

        ' 0 is a mail item, the only kind of item kept here.
        Public Function CreateItem(itemType As Integer) As MailItem
            If itemType <> 0 Then Throw New ArgumentException("Only mail items (0) are kept.")
            Return New MailItem(Me, Nothing)
        End Function

        Public Sub Quit()
            Running = Nothing
        End Sub
    End Class

    Public Class [NameSpace]
        Private ReadOnly App As Application

        Friend Sub New(app As Application)
            Me.App = app
        End Sub

        ' The stores.
        Public ReadOnly Property Folders As List(Of MAPIFolder)
            Get
                Return MAPIFolder.Under(App, App.Store)
            End Get
        End Property

        Public ReadOnly Property Accounts As List(Of Account)
            Get
                Return Folders.ConvertAll(Function(f) New Account With {.DisplayName = f.Name})
            End Get
        End Property

        ' 6 is the Inbox and 5 Sent Items of the first store.
        Public Function GetDefaultFolder(folderType As Integer) As MAPIFolder
            Dim name = If(folderType = 6, "Inbox", If(folderType = 5, "Sent Items", Nothing))
            If name Is Nothing Then Throw New ArgumentException("Only the Inbox (6) and Sent Items (5) are kept.")
            Return New MAPIFolder(App, Path.Combine(Folders(0).FolderPath, name))
        End Function
    End Class

    Public Class Account
        Public Property DisplayName As String
    End Class

    Public Class MAPIFolder
        Private ReadOnly App As Application
        Friend ReadOnly FolderPath As String

        Friend Sub New(app As Application, folderPath As String)
            Me.App = app
            Me.FolderPath = folderPath
        End Sub

        Friend Shared Function Under(app As Application, folderPath As String) As List(Of MAPIFolder)
            Dim dirs = Directory.GetDirectories(folderPath)
            Array.Sort(dirs, StringComparer.Ordinal)
            Return dirs.Select(Function(d) New MAPIFolder(app, d)).ToList()
        End Function

        Public ReadOnly Property Name As String
            Get
                Return Path.GetFileName(FolderPath)
            End Get
        End Property

        Public ReadOnly Property Folders As List(Of MAPIFolder)
            Get
                Return Under(App, FolderPath)
            End Get
        End Property

        Public ReadOnly Property Items As List(Of MailItem)
            Get
                Dim files = Directory.GetFiles(FolderPath, "*.txt")
                Array.Sort(files, StringComparer.Ordinal)
                Return files.Select(Function(f) MailItem.Read(App, f)).ToList()
            End Get
        End Property
    End Class

    Public Class MailItem
        Private Const TimeFormat = "yyyy-MM-dd HH:mm:ss"
        Private ReadOnly App As Application
        ' The mail's file; Nothing until the mail is sent.
        Private ReadOnly StoredAs As String
        Private Window As Form

        Public Property Subject As String = ""
        Public Property SenderName As String = ""
        Public Property SenderEmailAddress As String = ""
        Public Property [To] As String = ""
        Public Property ReceivedTime As Date
        Public Property Body As String = ""
        Public Property Importance As Integer = 1
        Public ReadOnly Property Attachments As New List(Of String)

        Friend Sub New(app As Application, storedAs As String)
            Me.App = app
            Me.StoredAs = storedAs
        End Sub

        Friend Shared Function Read(app As Application, file As String) As MailItem
            Dim mail As New MailItem(app, file)
            Dim text = System.IO.File.ReadAllText(file).Replace(vbCrLf, vbLf)
            Dim headEnd = text.IndexOf(vbLf & vbLf)
            mail.Body = text.Substring(headEnd + 2)
            For Each line In text.Substring(0, headEnd).Split(CChar(vbLf))
                Dim value = line.Substring(line.IndexOf(":"c) + 1).Trim()
                Select Case line.Substring(0, line.IndexOf(":"c))
                    Case "Subject" : mail.Subject = value
                    Case "SenderName" : mail.SenderName = value
                    Case "SenderEmailAddress" : mail.SenderEmailAddress = value
                    Case "To" : mail.To = value
                    Case "ReceivedTime" : mail.ReceivedTime = Date.ParseExact(value, TimeFormat, CultureInfo.InvariantCulture)
                    Case "Importance" : mail.Importance = Integer.Parse(value)
                    Case "Attachment" : mail.Attachments.Add(value)
                End Select
            Next
            Return mail
        End Function

        Private Function Text() As String
            Dim head As New List(Of String) From {
                "Subject: " & Subject, "SenderName: " & SenderName, "SenderEmailAddress: " & SenderEmailAddress,
                "To: " & [To], "ReceivedTime: " & ReceivedTime.ToString(TimeFormat, CultureInfo.InvariantCulture),
                "Importance: " & Importance}
            head.AddRange(Attachments.Select(Function(a) "Attachment: " & a))
            Return String.Join(vbLf, head) & vbLf & vbLf & Body
        End Function

        ' A window with the mail; one not sent yet has a Send button (Alt+S).
        Public Sub Display(Optional modal As Object = False)
            Window = New Form With {.Text = Subject & " - Message", .Width = 640, .Height = 480}
            Window.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill,
                                                  .ScrollBars = ScrollBars.Both, .Text = Text().Replace(vbLf, vbCrLf)})
            If StoredAs Is Nothing Then
                Dim sendButton As New Button With {.Text = "&Send", .Dock = DockStyle.Top}
                AddHandler sendButton.Click, Sub() Send()
                Window.Controls.Add(sendButton)
            End If
            If CBool(modal) Then Window.ShowDialog() Else Window.Show()
        End Sub

        ' Prints the mail as text on standard output.
        Public Sub PrintOut()
            Console.WriteLine(Text())
        End Sub

        ' Files the mail in Sent Items of the first store, with the time it was sent, and closes its window.
        Public Sub Send()
            Dim sent = App.Session.GetDefaultFolder(5)
            SenderName = App.Session.Folders(0).Name
            ReceivedTime = Date.Now
            Directory.CreateDirectory(sent.FolderPath)
            File.WriteAllText(Path.Combine(sent.FolderPath, ReceivedTime.ToString("yyyyMMdd-HHmmss-fff") & ".txt"), Text())
            If Window IsNot Nothing Then Window.Close()
        End Sub
    End Class
End Namespace
