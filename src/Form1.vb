' Windows Forms tool that takes a search term and a whole-dollar bid, expands the term into common
' typing mistakes, and asks the keyword traffic estimator service for an estimate on every
' spelling. Each of three buttons picks a match type and calls CreateTypos, which builds the
' variant spellings and their KeywordRequest objects and hands them to Estimate. Estimate attaches
' the account credentials as request headers, makes one service call and fills ListView1 with one
' row per returned estimate. The buttons stay disabled from the start of CreateTypos until the end
' of Estimate. Account name, password, developer token and bid persist in the user's settings
' between sessions, with password and token encrypted through ProtectSetting and UnprotectSetting.
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Text
Imports typowords.com.google.adwords

Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' STAThread puts the UI thread in a single-threaded apartment, which Windows Forms needs for
    ''' COM-backed features such as the clipboard and common dialogs; Application.Run then blocks
    ''' until the form closes.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(New Form1())
    End Sub

    ''' <summary>
    ''' Restores the last session's values from the registry store used by GetSetting, filling in
    ''' defaults on first run.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox3.Text = GetSetting("TypoWords", "Settings", "username", "username")
        ' Password and token go through UnprotectSetting, which returns a value unchanged if it is
        ' not valid base64 or cannot be decrypted, so the plain default text still shows on first
        ' run.
        TextBox5.Text = UnprotectSetting(GetSetting("TypoWords", "Settings", "password", "password"))
        TextBox4.Text = UnprotectSetting(GetSetting("TypoWords", "Settings", "token", "dev token"))
        TextBox2.Text = GetSetting("TypoWords", "Settings", "bid", "3")
        TextBox6.Text = "To purchase the full version visit" + vbCrLf + "http://www.vendor-site.example/typowords.html"
    End Sub
    ''' <summary>
    ''' Runs on every close, so whatever is in the boxes, even if empty or not a number, overwrites
    ''' the stored values; only password and token are encrypted, username and bid are kept as plain
    ''' text.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        SaveSetting("TypoWords", "Settings", "username", TextBox3.Text)
        SaveSetting("TypoWords", "Settings", "password", ProtectSetting(TextBox5.Text))
        SaveSetting("TypoWords", "Settings", "token", ProtectSetting(TextBox4.Text))
        SaveSetting("TypoWords", "Settings", "bid", TextBox2.Text)
    End Sub
    ''' <summary>
    ''' Encrypts with the Windows data protection API under the current user's scope, so only the
    ''' same Windows account can decrypt it, then base64-encodes the bytes because SaveSetting
    ''' stores strings.
    ''' </summary>
    Private Shared Function ProtectSetting(ByVal value As String) As String
        Dim data As Byte() = ProtectedData.Protect(Encoding.UTF8.GetBytes(value), Nothing, DataProtectionScope.CurrentUser)
        Return Convert.ToBase64String(data)
    End Function
    ''' <summary>
    ''' Reverses ProtectSetting. FormatException comes from a string that is not base64 and
    ''' CryptographicException from bytes that were not protected for this user; either way the
    ''' input string is returned as it is, and any other exception reaches the caller.
    ''' </summary>
    Private Shared Function UnprotectSetting(ByVal stored As String) As String
        Try
            Dim data As Byte() = ProtectedData.Unprotect(Convert.FromBase64String(stored), Nothing, DataProtectionScope.CurrentUser)
            Return Encoding.UTF8.GetString(data)
        Catch ex As FormatException
            Return stored
        Catch ex As CryptographicException
            Return stored
        End Try
    End Function
    ''' <summary>
    ''' Converts whole dollars to micros, where 1 dollar is 1,000,000 micros; a bid of 3 gives
    ''' "3000000". The multiply is done in Long, so a bid above 2147 does not overflow.
    ''' </summary>
    Private Function dollar_to_micros(ByVal dollars As Integer) As String
        Dim micros As String
        micros = dollars * 1000000L
        Return micros
    End Function
    ''' <summary>
    ''' Builds every variant of term from four kinds of mistake: the unchanged term, one letter
    ''' dropped, two neighbouring letters swapped, and one letter replaced by each matching rule.
    ''' The variants are not deduplicated, so the same spelling can be requested more than once, for
    ''' example when a letter is doubled or a rule's output matches another rule's.
    ''' </summary>
    Private Sub CreateTypos(ByVal term As String, ByVal dollars As Integer, ByVal match As KeywordType)
        ' Disabled so a second request cannot start while this one is built and sent; Estimate
        ' turns them back on after the call, which runs on the UI thread and blocks it until the
        ' service replies.
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Dim corrected_term As String
        ' Rows 0 to 163; column 0 is a single letter that must match and column 1 is what replaces
        ' it. The rows cover neighbouring keys on the keyboard (a to s), sound-alikes (c to k, f
        ' to ph), doubled letters (a to aa) and the letter with a neighbour typed before or after
        ' it (a to as or sa). A letter can appear in several rows, and each row yields its own
        ' variant.
        Dim transformationRules(163, 1) As String
        transformationRules(0, 0) = "a"
        transformationRules(0, 1) = "s"
        transformationRules(1, 0) = "b"
        transformationRules(1, 1) = "v"
        transformationRules(2, 0) = "b"
        transformationRules(2, 1) = "n"
        transformationRules(3, 0) = "c"
        transformationRules(3, 1) = "x"
        transformationRules(4, 0) = "c"
        transformationRules(4, 1) = "v"
        transformationRules(5, 0) = "d"
        transformationRules(5, 1) = "s"
        transformationRules(6, 0) = "d"
        transformationRules(6, 1) = "f"
        transformationRules(7, 0) = "e"
        transformationRules(7, 1) = "w"
        transformationRules(8, 0) = "e"
        transformationRules(8, 1) = "r"
        transformationRules(9, 0) = "f"
        transformationRules(9, 1) = "d"
        transformationRules(10, 0) = "f"
        transformationRules(10, 1) = "g"
        transformationRules(11, 0) = "g"
        transformationRules(11, 1) = "f"
        transformationRules(12, 0) = "g"
        transformationRules(12, 1) = "h"
        transformationRules(13, 0) = "h"
        transformationRules(13, 1) = "g"
        transformationRules(14, 0) = "h"
        transformationRules(14, 1) = "j"
        transformationRules(15, 0) = "i"
        transformationRules(15, 1) = "u"
        transformationRules(16, 0) = "i"
        transformationRules(16, 1) = "o"
        transformationRules(17, 0) = "j"
        transformationRules(17, 1) = "h"
        transformationRules(18, 0) = "j"
        transformationRules(18, 1) = "k"
        transformationRules(19, 0) = "k"
        transformationRules(19, 1) = "j"
        transformationRules(20, 0) = "k"
        transformationRules(20, 1) = "l"
        transformationRules(21, 0) = "l"
        transformationRules(21, 1) = "k"
        transformationRules(22, 0) = "m"
        transformationRules(22, 1) = "n"
        transformationRules(23, 0) = "n"
        transformationRules(23, 1) = "b"
        transformationRules(24, 0) = "n"
        transformationRules(24, 1) = "m"
        transformationRules(25, 0) = "o"
        transformationRules(25, 1) = "i"
        transformationRules(26, 0) = "o"
        transformationRules(26, 1) = "p"
        transformationRules(27, 0) = "p"
        transformationRules(27, 1) = "o"
        transformationRules(28, 0) = "q"
        transformationRules(28, 1) = "w"
        transformationRules(29, 0) = "r"
        transformationRules(29, 1) = "e"
        transformationRules(30, 0) = "r"
        transformationRules(30, 1) = "t"
        transformationRules(31, 0) = "s"
        transformationRules(31, 1) = "a"
        transformationRules(32, 0) = "s"
        transformationRules(32, 1) = "d"
        transformationRules(33, 0) = "t"
        transformationRules(33, 1) = "r"
        transformationRules(34, 0) = "t"
        transformationRules(34, 1) = "y"
        transformationRules(35, 0) = "u"
        transformationRules(35, 1) = "y"
        transformationRules(36, 0) = "u"
        transformationRules(36, 1) = "i"
        transformationRules(37, 0) = "v"
        transformationRules(37, 1) = "c"
        transformationRules(38, 0) = "v"
        transformationRules(38, 1) = "b"
        transformationRules(39, 0) = "x"
        transformationRules(39, 1) = "z"
        transformationRules(40, 0) = "x"
        transformationRules(40, 1) = "c"
        transformationRules(41, 0) = "y"
        transformationRules(41, 1) = "t"
        transformationRules(42, 0) = "y"
        transformationRules(42, 1) = "u"
        transformationRules(43, 0) = "z"
        transformationRules(43, 1) = "x"
        transformationRules(44, 0) = "c"
        transformationRules(44, 1) = "k"
        transformationRules(45, 0) = "k"
        transformationRules(45, 1) = "c"
        transformationRules(46, 0) = "n"
        transformationRules(46, 1) = "mn"
        transformationRules(47, 0) = "n"
        transformationRules(47, 1) = "nm"
        transformationRules(48, 0) = "f"
        transformationRules(48, 1) = "ph"
        transformationRules(49, 0) = "m"
        transformationRules(49, 1) = "nm"
        transformationRules(50, 0) = "m"
        transformationRules(50, 1) = "mn"
        transformationRules(51, 0) = "a"
        transformationRules(51, 1) = "aa"
        transformationRules(52, 0) = "b"
        transformationRules(52, 1) = "bb"
        transformationRules(53, 0) = "c"
        transformationRules(53, 1) = "cc"
        transformationRules(54, 0) = "d"
        transformationRules(54, 1) = "dd"
        transformationRules(55, 0) = "e"
        transformationRules(55, 1) = "ee"
        transformationRules(56, 0) = "f"
        transformationRules(56, 1) = "ff"
        transformationRules(57, 0) = "g"
        transformationRules(57, 1) = "gg"
        transformationRules(58, 0) = "h"
        transformationRules(58, 1) = "hh"
        transformationRules(59, 0) = "i"
        transformationRules(59, 1) = "ii"
        transformationRules(60, 0) = "j"
        transformationRules(60, 1) = "jj"
        transformationRules(61, 0) = "k"
        transformationRules(61, 1) = "kk"
        transformationRules(62, 0) = "l"
        transformationRules(62, 1) = "ll"
        transformationRules(63, 0) = "m"
        transformationRules(63, 1) = "mm"
        transformationRules(64, 0) = "n"
        transformationRules(64, 1) = "nn"
        transformationRules(65, 0) = "o"
        transformationRules(65, 1) = "oo"
        transformationRules(66, 0) = "p"
        transformationRules(66, 1) = "pp"
        transformationRules(67, 0) = "q"
        transformationRules(67, 1) = "qq"
        transformationRules(68, 0) = "r"
        transformationRules(68, 1) = "rr"
        transformationRules(69, 0) = "s"
        transformationRules(69, 1) = "ss"
        transformationRules(70, 0) = "t"
        transformationRules(70, 1) = "tt"
        transformationRules(71, 0) = "u"
        transformationRules(71, 1) = "uu"
        transformationRules(72, 0) = "v"
        transformationRules(72, 1) = "vv"
        transformationRules(73, 0) = "x"
        transformationRules(73, 1) = "xx"
        transformationRules(74, 0) = "y"
        transformationRules(74, 1) = "yy"
        transformationRules(75, 0) = "z"
        transformationRules(75, 1) = "zz"
        transformationRules(76, 0) = "a"
        transformationRules(76, 1) = "as"
        transformationRules(77, 0) = "b"
        transformationRules(77, 1) = "bv"
        transformationRules(78, 0) = "b"
        transformationRules(78, 1) = "bn"
        transformationRules(79, 0) = "c"
        transformationRules(79, 1) = "cx"
        transformationRules(80, 0) = "c"
        transformationRules(80, 1) = "cv"
        transformationRules(81, 0) = "d"
        transformationRules(81, 1) = "ds"
        transformationRules(82, 0) = "d"
        transformationRules(82, 1) = "df"
        transformationRules(83, 0) = "e"
        transformationRules(83, 1) = "ew"
        transformationRules(84, 0) = "e"
        transformationRules(84, 1) = "er"
        transformationRules(85, 0) = "f"
        transformationRules(85, 1) = "fd"
        transformationRules(86, 0) = "f"
        transformationRules(86, 1) = "fg"
        transformationRules(87, 0) = "g"
        transformationRules(87, 1) = "gf"
        transformationRules(88, 0) = "g"
        transformationRules(88, 1) = "gh"
        transformationRules(89, 0) = "h"
        transformationRules(89, 1) = "hg"
        transformationRules(90, 0) = "h"
        transformationRules(90, 1) = "hj"
        transformationRules(91, 0) = "i"
        transformationRules(91, 1) = "iu"
        transformationRules(92, 0) = "i"
        transformationRules(92, 1) = "io"
        transformationRules(93, 0) = "j"
        transformationRules(93, 1) = "jh"
        transformationRules(94, 0) = "j"
        transformationRules(94, 1) = "jk"
        transformationRules(95, 0) = "k"
        transformationRules(95, 1) = "kj"
        transformationRules(96, 0) = "k"
        transformationRules(96, 1) = "kl"
        transformationRules(97, 0) = "l"
        transformationRules(97, 1) = "lk"
        transformationRules(98, 0) = "m"
        transformationRules(98, 1) = "mn"
        transformationRules(99, 0) = "n"
        transformationRules(99, 1) = "nb"
        transformationRules(100, 0) = "n"
        transformationRules(100, 1) = "nm"
        transformationRules(101, 0) = "o"
        transformationRules(101, 1) = "oi"
        transformationRules(102, 0) = "o"
        transformationRules(102, 1) = "op"
        transformationRules(103, 0) = "p"
        transformationRules(103, 1) = "po"
        transformationRules(104, 0) = "q"
        transformationRules(104, 1) = "qw"
        transformationRules(105, 0) = "r"
        transformationRules(105, 1) = "re"
        transformationRules(106, 0) = "r"
        transformationRules(106, 1) = "rt"
        transformationRules(107, 0) = "s"
        transformationRules(107, 1) = "sa"
        transformationRules(108, 0) = "s"
        transformationRules(108, 1) = "sd"
        transformationRules(109, 0) = "t"
        transformationRules(109, 1) = "tr"
        transformationRules(110, 0) = "t"
        transformationRules(110, 1) = "ty"
        transformationRules(111, 0) = "u"
        transformationRules(111, 1) = "uy"
        transformationRules(112, 0) = "u"
        transformationRules(112, 1) = "ui"
        transformationRules(113, 0) = "v"
        transformationRules(113, 1) = "vc"
        transformationRules(114, 0) = "v"
        transformationRules(114, 1) = "vb"
        transformationRules(115, 0) = "x"
        transformationRules(115, 1) = "xz"
        transformationRules(116, 0) = "x"
        transformationRules(116, 1) = "xc"
        transformationRules(117, 0) = "y"
        transformationRules(117, 1) = "yt"
        transformationRules(118, 0) = "y"
        transformationRules(118, 1) = "yu"
        transformationRules(119, 0) = "z"
        transformationRules(119, 1) = "zx"
        transformationRules(120, 0) = "a"
        transformationRules(120, 1) = "sa"
        transformationRules(121, 0) = "b"
        transformationRules(121, 1) = "vb"
        transformationRules(122, 0) = "b"
        transformationRules(122, 1) = "nb"
        transformationRules(123, 0) = "c"
        transformationRules(123, 1) = "xc"
        transformationRules(124, 0) = "c"
        transformationRules(124, 1) = "vc"
        transformationRules(125, 0) = "d"
        transformationRules(125, 1) = "sd"
        transformationRules(126, 0) = "d"
        transformationRules(126, 1) = "fd"
        transformationRules(127, 0) = "e"
        transformationRules(127, 1) = "we"
        transformationRules(128, 0) = "e"
        transformationRules(128, 1) = "re"
        transformationRules(129, 0) = "f"
        transformationRules(129, 1) = "df"
        transformationRules(130, 0) = "f"
        transformationRules(130, 1) = "gf"
        transformationRules(131, 0) = "g"
        transformationRules(131, 1) = "fg"
        transformationRules(132, 0) = "g"
        transformationRules(132, 1) = "hg"
        transformationRules(133, 0) = "h"
        transformationRules(133, 1) = "gh"
        transformationRules(134, 0) = "h"
        transformationRules(134, 1) = "jh"
        transformationRules(135, 0) = "i"
        transformationRules(135, 1) = "ui"
        transformationRules(136, 0) = "i"
        transformationRules(136, 1) = "oi"
        transformationRules(137, 0) = "j"
        transformationRules(137, 1) = "hj"
        transformationRules(138, 0) = "j"
        transformationRules(138, 1) = "kj"
        transformationRules(139, 0) = "k"
        transformationRules(139, 1) = "jk"
        transformationRules(140, 0) = "k"
        transformationRules(140, 1) = "lk"
        transformationRules(141, 0) = "l"
        transformationRules(141, 1) = "kl"
        transformationRules(142, 0) = "m"
        transformationRules(142, 1) = "nm"
        transformationRules(143, 0) = "n"
        transformationRules(143, 1) = "bn"
        transformationRules(144, 0) = "n"
        transformationRules(144, 1) = "mn"
        transformationRules(145, 0) = "o"
        transformationRules(145, 1) = "io"
        transformationRules(146, 0) = "o"
        transformationRules(146, 1) = "po"
        transformationRules(147, 0) = "p"
        transformationRules(147, 1) = "op"
        transformationRules(148, 0) = "q"
        transformationRules(148, 1) = "wq"
        transformationRules(149, 0) = "r"
        transformationRules(149, 1) = "er"
        transformationRules(150, 0) = "r"
        transformationRules(150, 1) = "tr"
        transformationRules(151, 0) = "s"
        transformationRules(151, 1) = "as"
        transformationRules(152, 0) = "s"
        transformationRules(152, 1) = "ds"
        transformationRules(153, 0) = "t"
        transformationRules(153, 1) = "rt"
        transformationRules(154, 0) = "t"
        transformationRules(154, 1) = "yt"
        transformationRules(155, 0) = "u"
        transformationRules(155, 1) = "yu"
        transformationRules(156, 0) = "u"
        transformationRules(156, 1) = "iu"
        transformationRules(157, 0) = "v"
        transformationRules(157, 1) = "cv"
        transformationRules(158, 0) = "v"
        transformationRules(158, 1) = "bv"
        transformationRules(159, 0) = "x"
        transformationRules(159, 1) = "zx"
        transformationRules(160, 0) = "x"
        transformationRules(160, 1) = "cx"
        transformationRules(161, 0) = "y"
        transformationRules(161, 1) = "ty"
        transformationRules(162, 0) = "y"
        transformationRules(162, 1) = "uy"
        transformationRules(163, 0) = "z"
        transformationRules(163, 1) = "xz"
        ' Slot 0 holds the original term and count starts at 1. Each character adds one deletion,
        ' at most one swap and at most nine rule substitutions, so a term of up to 181 characters fits.
        Dim corrected_terms(2000) As String
        ' Next free slot in corrected_terms, and at the end the number of variants, original
        ' included.
        Dim count As Integer = 1
        Dim i As Integer
        Dim term_len As Integer
        term_len = term.Length - 1
        ' The original term goes first, so its estimate is the first row in the list for
        ' comparison.
        corrected_terms(0) = term
        ' One variant per position. For "cat" this adds "at", "ct" and "ca". An empty term has
        ' term_len of -1, so none of the loops run and only the original term is sent.
        For i = 0 To term_len
            'misspelled terms due to added letters, one getting dropped
            corrected_term = term.Remove(i, 1)
            corrected_terms(count) = corrected_term
            count = count + 1
        Next
        Dim temp As String
        ' Stops one short of the end because each step reads the next character. For "cat" with i
        ' = 0, temp is "a", removing index 1 gives "ct", and inserting "a" at 0 gives "act"; i = 1
        ' then gives "cta".
        For i = 0 To term_len - 1
            'misspelled terms due to switched letters next to eachother
            temp = term.Chars(i + 1)
            corrected_term = term.Remove(i + 1, 1)
            corrected_term = corrected_term.Insert(i, temp)
            corrected_terms(count) = corrected_term
            count = count + 1
        Next
        Dim n As Integer
        For i = 0 To term_len
            ' Length counts every cell of the two-column array, 328, so halving it and subtracting
            ' one walks rows 0 to 163. Each matching row replaces the letter at i with that row's
            ' output: for the term "on", the "o" at index 0 matches seven rows and yields "in",
            ' "pn", "oon", "oin", "opn", "ion" and "pon".
            For n = 0 To transformationRules.Length / 2 - 1
                If (StrComp(term.Chars(i), transformationRules(n, 0)) = 0) Then
                    corrected_term = term.Remove(i, 1)
                    corrected_term = corrected_term.Insert(i, transformationRules(n, 1))
                    corrected_terms(count) = corrected_term
                    count = count + 1
                End If
            Next
        Next
        ' Sized to count so that exactly the filled slots become requests and the unused tail of
        ' corrected_terms is dropped.
        Dim keyword(count - 1) As KeywordRequest
        For i = 0 To count - 1
            keyword(i) = New KeywordRequest()
            keyword(i).text = corrected_terms(i)
            ' Every variant gets the same bid and match type; maxCpc is sent as a micros string,
            ' so a bid of 3 becomes "3000000". The Specified flags must be set, or the serializer
            ' leaves the value out of the request.
            keyword(i).maxCpc = dollar_to_micros(dollars)
            keyword(i).maxCpcSpecified = True
            keyword(i).type = match
            keyword(i).typeSpecified = True
        Next
        Estimate(keyword, term, dollars)
    End Sub
    ''' <summary>
    ''' Sends all requests in one call and shows the results; org and dollars take no part in it.
    ''' </summary>
    Private Sub Estimate(ByVal kwrq() As KeywordRequest, ByVal org As String, ByVal dollars As String)
        Dim ts As New TrafficEstimatorService()
        Dim kwrr As KeywordEstimate()
        ' Each header takes a one-element string array for its Text. The values are read from the
        ' text boxes at call time, so an edited but unsaved password or token is used at once.
        ts.useragentValue = New useragent()
        Dim ua() As String
        ReDim ua(0)
        ua(0) = "TypoWords"
        ts.useragentValue.Text = ua
        ts.emailValue = New email()
        Dim em() As String
        ReDim em(0)
        em(0) = TextBox3.Text
        ts.emailValue.Text = em
        ts.passwordValue = New password()
        Dim pass() As String
        ReDim pass(0)
        pass(0) = TextBox5.Text
        ts.passwordValue.Text = pass
        ts.tokenValue = New token()
        Dim tok() As String
        ReDim tok(0)
        tok(0) = TextBox4.Text
        ts.tokenValue.Text = tok
        ' If the service call fails, the message is shown in a message box and, with the source,
        ' written to the console. kwrr stays Nothing, so the list is left empty and the buttons
        ' are still re-enabled below.
        Try
            ' One call for the whole list; the returned estimates are read by index against kwrq
            ' below.
            kwrr = ts.estimateKeywordList(kwrq)
        Catch ex As Exception
            System.Console.WriteLine(ex.Message)
            System.Console.WriteLine(ex.Source)
            MessageBox.Show(ex.Message, Me.Text)
        End Try
        Dim i As Integer
        ' Cleared only after the call returns, so the previous results stay visible while it runs.
        ListView1.Items.Clear()
        TextBox6.Text = ""
        If Not kwrr Is Nothing Then
            ' Row i pairs request i's text with estimate i, so the rows are right only if the
            ' service returns one estimate per request in request order. The second column
            ' combines impressions with notShownPerDay; the others show average position,
            ' click-through rate and cost per click.
            For i = 0 To kwrr.Length - 1
                ListView1.Items.Add(kwrq(i).text)
                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(kwrr(i).avgPosition.ToString())
                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(kwrr(i).impressions + kwrr(i).notShownPerDay)
                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(kwrr(i).ctr.ToString())
                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(kwrr(i).cpc.ToString())
                ' Set inside the loop, so the purchase message comes back only when at least one
                ' estimate was returned; otherwise the box stays empty after the clear above.
                TextBox6.Text = "To purchase the full version visit" + vbCrLf + "http://www.vendor-site.example/typowords.html"
            Next
        End If
        ' Reached on success and on a caught failure alike, so the buttons are re-enabled in both
        ' cases.
        Button1.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True
    End Sub

    ''' <summary>
    ''' The three buttons differ only in the match type; this one asks for broad-match estimates.
    ''' TextBox2.Text is converted implicitly to the Integer bid, so text that is not a number
    ''' throws before any variant is built.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        CreateTypos(TextBox1.Text, TextBox2.Text, com.google.adwords.KeywordType.Broad)
    End Sub

    ''' <summary>
    ''' Same as Button1 but with exact-match estimates.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        CreateTypos(TextBox1.Text, TextBox2.Text, com.google.adwords.KeywordType.Exact)
    End Sub

    ''' <summary>
    ''' Same as Button1 but with phrase-match estimates.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        CreateTypos(TextBox1.Text, TextBox2.Text, com.google.adwords.KeywordType.Phrase)
    End Sub
End Class
