Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Windows.Forms
Imports typowords.com.google.adwords
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests

    ' Runs the traffic estimator stand-in on a free loopback port and points the program at it.
    Shared Sub New()
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim server As New Thread(Sub() AdWordsStandIn.TrafficEstimatorStandIn.Main(New String() {port.ToString()}))
        server.IsBackground = True
        server.Start()
        ' Nothing signals when the listener has started, so this fixed pause gives it time to
        ' start before the first test sends a request. A request sent earlier could find nothing
        ' listening.
        Thread.Sleep(500)
        Environment.SetEnvironmentVariable("TYPOWORDS_ESTIMATOR_URL", "http://127.0.0.1:" & port & "/")
    End Sub

    Private Shared Function Shown() As Form1
        Dim form As New Form1()
        form.Show()
        ' Lets the new window handle the messages that showing it queued before the test reads or
        ' sets its controls.
        Application.DoEvents()
        Return form
    End Function

    Private Shared Function Field(ByVal form As Form, ByVal name As String) As Control
        ' Looks a control up by its Name among the form's direct children only. A name not found
        ' there gives Nothing, and the caller's next member access then throws.
        Return form.Controls(name)
    End Function

    ' The login and bid fields as the window loaded them.
    Private Shared Sub AssertLoaded(ByVal form As Form, ByVal email As String, ByVal password As String, ByVal token As String, ByVal bid As String)
        ' The argument order does not follow the box numbers: TextBox3 holds the email, TextBox5
        ' the password, TextBox4 the token and TextBox2 the bid.
        Assert.Equal(email, Field(form, "TextBox3").Text)
        Assert.Equal(password, Field(form, "TextBox5").Text)
        Assert.Equal(token, Field(form, "TextBox4").Text)
        Assert.Equal(bid, Field(form, "TextBox2").Text)
    End Sub

    <Fact>
    Public Sub StartShowsIconAndFirstRunDefaults()
        ' Clears all stored settings to get a first run. DeleteSetting throws ArgumentException
        ' when nothing is stored under TypoWords, and that case counts as already cleared.
        Try
            DeleteSetting("TypoWords")
        Catch ex As ArgumentException
        End Try
        Dim form As Form1 = Shown()
        Dim blank As New IO.MemoryStream()
        ' Icon has no value equality, so both icons are saved to bytes and compared. The reference
        ' icon is the form's own "$this.Icon" resource.
        CType(New Resources.ResourceManager(GetType(Form1)).GetObject("$this.Icon"), Drawing.Icon).Save(blank)
        Dim shownIcon As New IO.MemoryStream()
        form.Icon.Save(shownIcon)
        Assert.Equal(blank.ToArray(), shownIcon.ToArray())
        AssertLoaded(form, "username", "password", "dev token", "3")
        form.Dispose()
    End Sub

    <Fact>
    Public Sub SettingsAreKeptBetweenRunsWithPasswordAndTokenProtected()
        Dim form As Form1 = Shown()
        Field(form, "TextBox3").Text = "me@example.com"
        Field(form, "TextBox5").Text = "secret"
        Field(form, "TextBox4").Text = "tok-123"
        Field(form, "TextBox2").Text = "7"
        ' The stored values are checked right after Close, so the window must write them while
        ' closing. The password and token must not be stored as typed, yet the next window must
        ' load them back as typed.
        form.Close()
        Assert.NotEqual("secret", GetSetting("TypoWords", "Settings", "password"))
        Assert.NotEqual("tok-123", GetSetting("TypoWords", "Settings", "token"))
        form = Shown()
        AssertLoaded(form, "me@example.com", "secret", "tok-123", "7")
        form.Dispose()
    End Sub

    <Theory>
    <InlineData("Button1", KeywordType.Broad, 3)>
    <InlineData("Button2", KeywordType.Exact, 3000)>
    <InlineData("Button3", KeywordType.Phrase, 3)>
    Public Sub MatchButtonListsEachMisspellingWithItsEstimate(ByVal button As String, ByVal match As KeywordType, ByVal bid As Integer)
        Dim form As Form1 = Shown()
        ' The first seven rows for "cat" are checked in order: the word itself, its three
        ' one-letter deletions, its two swaps of neighbouring letters, and then "xat".
        Field(form, "TextBox1").Text = "cat"
        Field(form, "TextBox2").Text = bid.ToString()
        Field(form, "TextBox3").Text = "username"
        CType(Field(form, button), Button).PerformClick()
        Dim list As ListView = CType(Field(form, "ListView1"), ListView)
        Dim shownWords As String() = New String(list.Items.Count - 1) {}
        Dim i As Integer
        For i = 0 To list.Items.Count - 1
            shownWords(i) = list.Items(i).Text
        Next
        Assert.Equal(New String() {"cat", "at", "ct", "ca", "act", "cta", "xat"}, shownWords.Take(7).ToArray())
        ' The same keywords asked for directly with the expected bid in micros and match type.
        Dim asked(list.Items.Count - 1) As KeywordRequest
        For i = 0 To asked.Length - 1
            asked(i) = New KeywordRequest()
            asked(i).text = shownWords(i)
            asked(i).maxCpc = bid * 1000000L
            asked(i).maxCpcSpecified = True
            asked(i).type = match
            asked(i).typeSpecified = True
        Next
        Dim service As New TrafficEstimatorService()
        service.emailValue = New email() : service.emailValue.Text = New String() {"username"}
        service.passwordValue = New password() : service.passwordValue.Text = New String() {"password"}
        service.tokenValue = New token() : service.tokenValue.Text = New String() {"dev token"}
        Dim expected As KeywordEstimate() = service.estimateKeywordList(asked)
        For i = 0 To expected.Length - 1
            Dim row As ListViewItem = list.Items(i)
            Assert.Equal(expected(i).avgPosition.ToString(), row.SubItems(1).Text)
            Assert.Equal((expected(i).impressions + expected(i).notShownPerDay).ToString(), row.SubItems(2).Text)
            Assert.Equal(expected(i).ctr.ToString(), row.SubItems(3).Text)
            Assert.Equal(expected(i).cpc.ToString(), row.SubItems(4).Text)
        Next
        form.Dispose()
    End Sub

    <Theory>
    <InlineData("", "username")>
    <InlineData("cat", "")>
    Public Sub RefusedEstimateIsShownLeavesListEmptyAndButtonsEnabled(ByVal keyword As String, ByVal email As String)
        Dim form As Form1 = Shown()
        Field(form, "TextBox1").Text = keyword
        Field(form, "TextBox3").Text = email
        ' Closes the message box that the refusal brings up, and notes that it came.
        Dim dialogShown As Boolean = False
        ' A Windows Forms timer ticks on the UI thread through whatever message loop is running,
        ' so it still fires while PerformClick is blocked inside the modal message box's loop.
        Dim closer As New System.Windows.Forms.Timer()
        closer.Interval = 200
        AddHandler closer.Tick, Sub()
                                    Dim open As Form
                                    ' OpenForms is copied first because closing a form would
                                    ' change the collection during the loop. Any open form other
                                    ' than the test's window counts as the dialog.
                                    For Each open In Application.OpenForms.Cast(Of Form)().ToArray()
                                        If Not open Is form Then dialogShown = True : open.Close()
                                    Next
                                End Sub
        closer.Start()
        CType(Field(form, "Button2"), Button).PerformClick()
        ' The click returns only after the dialog has closed. Stopping the timer here keeps it
        ' from closing windows during the checks that follow.
        closer.Stop()
        Assert.True(dialogShown)
        Assert.Equal(0, CType(Field(form, "ListView1"), ListView).Items.Count)
        Assert.True(Field(form, "Button1").Enabled And Field(form, "Button2").Enabled And Field(form, "Button3").Enabled)
        form.Dispose()
    End Sub
End Class
