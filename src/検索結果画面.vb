' Shows three HTML fragments taken from the owning Form1 in three WebBrowser controls and turns
' clicks inside them into actions. After a browser finishes loading, a document Click handler is
' attached to it. Clicking an INPUT copies its alt to alt4 attributes into the form's shared
' fields and then calls a clip routine. Clicking inside a link opens http or https targets outside
' the control. The clip routine reads those fields, appends a 履歴保存 entry to the owner's ListBox1
' and rewrites crip.xml from that list. Owner must be a Form1, because Load and the clip routines
' cast it.
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Xml.Serialization
Public Class 検索結果画面
    ''' <summary>
    ''' Set to 1 once WebBrowser1's click handler is attached and never reset here, so later
    ''' DocumentCompleted events attach nothing more; ntr2 and ntr3 do the same for WebBrowser2 and
    ''' WebBrowser3.
    ''' </summary>
    Dim ntr As Integer
    ''' <summary>
    ''' These fields have no type, so they are Object. Clicks in all three browsers write one shared
    ''' set of values, and the clip routines read whatever the last click stored.
    ''' </summary>
    Dim names
    Dim images
    Dim prices
    Dim URLSS
    Dim names2
    Dim ntr2 As Integer
    Dim ntr3 As Integer


    ''' <summary>
    ''' The flag is set only after AddHandler succeeds, so an exception leaves ntr at 0 and the next
    ''' completion tries again; the message box replaces an unhandled error.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Try
            If ntr = 0 Then
                AddHandler WebBrowser1.Document.Click, AddressOf Me.Document_Click
                ntr = 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the element under the mouse rather than using sender. INPUT elements act as clip
    ''' buttons that carry their data in custom attributes; any other element is checked as a
    ''' possible link.
    ''' </summary>
    Private Sub Document_Click(ByVal sender As Object, ByVal e As HtmlElementEventArgs)
        Dim el As HtmlElement = WebBrowser1.Document.GetElementFromPoint(e.MousePosition)
        Dim url As String = Nothing
        ' The attributes must be copied before the clip call, because the clip routine takes its
        ' values only from these fields; an absent attribute gives an empty string.
        If el.TagName = "INPUT" Then
            names2 = el.GetAttribute("alt")
            prices = el.GetAttribute("alt2")
            URLSS = el.GetAttribute("alt3")
            images = el.GetAttribute("alt4")
            Call クリップするToolStripMenuItem_Click()
        Else
            ' Only the direct parent is checked, so text nested two levels inside an A, such as a
            ' SPAN inside a B inside the link, opens nothing.
            If Not el.Parent Is Nothing Then
                If el.Parent.TagName = "A" Then
                    url = el.Parent.GetAttribute("href")
                    ' Relative, javascript:, mailto: and file: values fail IsWebUrl, so only
                    ' absolute http or https addresses reach Process.Start.
                    If Not IsWebUrl(url) Then url = Nothing
                End If
            End If
            If url IsNot Nothing AndAlso url <> "" Then
                Try
                    Process.Start(url)
                    ' Cancelling the default action stops the WebBrowser from also following the
                    ' link; it runs only after Process.Start succeeds, so on failure the exception
                    ' is swallowed and the control handles the click as usual.
                    e.ReturnValue = False
                Catch
                End Try
            End If
        End If

    End Sub
    ''' <summary>
    ''' Scrapes clip data from a clicked P element's InnerHtml instead of INPUT attributes, then
    ''' shows the name and price in the menu item's caption.
    ''' </summary>
    Private Sub Document_Clicks1(ByVal sender As Object, ByVal e As HtmlElementEventArgs)

        Dim el As HtmlElement = WebBrowser1.Document.GetElementFromPoint(e.MousePosition)

        Dim url As String = Nothing

        If el.TagName = "A" Then

            url = el.GetAttribute("href")


        ElseIf Not el.Parent Is Nothing Then

            If el.TagName = "P" Then

                ' Without RegexOptions.Singleline, "." stops at line breaks, so each ".*" pattern
                ' works line by line. names keeps the text after "IMG title=" plus one more
                ' character, up to the first "alt".
                names = Regex.Replace(el.InnerHtml, ".*IMG title=.", "")
                names = Regex.Replace(names, "alt.*", "")
                ' images keeps the text after the last src=" on a line and removes the literal
                ' "></A> that closes it.
                images = Regex.Replace(el.InnerHtml, ".*src=""", "")
                images = Replace(images, """></A>", "")
                ' URLSS keeps the text after the last href=" and replaces the "><IMG tail with a ￥
                ' sign.
                URLSS = Regex.Replace(el.InnerHtml, ".*href=""", "")
                URLSS = Regex.Replace(URLSS, """><IMG.*", "￥")
                ' prices is cut at the first </SPAN>, then keeps only the part from the last ￥ on;
                ' "<SPAN>Price ￥1,200</SPAN>x" becomes "<SPAN>Price ￥1,200" and then "￥1,200".
                prices = Regex.Replace(el.InnerHtml, "</SPAN>.*", "")
                prices = Regex.Replace(prices, ".*￥", "￥")
                ' names2 is the text between the last <BR> and the first <BR><FONT;
                ' "a<BR>Widget<BR><FONT>b" first becomes "a<BR>Widget" and then "Widget".
                names2 = Regex.Replace(el.InnerHtml, "<BR><FONT.*", "")

                names2 = Regex.Replace(names2, ".*<BR>", "")
            End If

        End If

        クリップするToolStripMenuItem.Text = names2 & "-" & prices & "-をクリップする"
    End Sub
    ''' <summary>
    ''' Opens the file with FileMode.Create, so crip.xml, in the folder named in the owner's
    ''' TextBox8, is cleared and rewritten from ListBox1 on each clip rather than appended to.
    ''' </summary>
    Private Sub クリップするToolStripMenuItem_Click()

        Dim 履歴保存A As 履歴保存()
        Dim 履歴保存temp As 履歴保存

        Dim A As New 検索結果画面.履歴保存


        ' The title is the current time, then the price in 【】, then the name, such as
        ' "【￥1,200】Widget" after the timestamp; ToString returns this title, so ListBox1 shows it.
        A.タイトル = Now.ToString + "【" & prices & "】" & names2
        A.プライス = prices
        A.イメージ = images
        A.リンク = URLSS
        ' The entry is added before the file is written, so the loop below includes it.
        CType(Owner, Form1).ListBox1.Items.Add(A)
        Dim ct As Integer

        Dim filePath As String = Path.Combine(CType(Owner, Form1).TextBox8.Text, "crip.xml")
        Dim fs As FileStream = New FileStream(filePath, FileMode.Create, FileAccess.Write)

        Dim xs As XmlSerializer = New XmlSerializer(GetType(検索結果画面.履歴保存()))

        ' The array starts with one slot and ct = 0; each pass resizes it to ct+1 slots and fills
        ' index ct, so three items end at indices 0 to 2. The new entry was just added, so the
        ' list is never empty here.
        ReDim 履歴保存A(0)
        ct = 履歴保存A.Length - 1
        ' For Each converts each item to 履歴保存, so ListBox1 must hold only 履歴保存 entries or the
        ' conversion throws.
        For Each 履歴保存temp In CType(Owner, Form1).ListBox1.Items

            ReDim Preserve 履歴保存A(ct)
            履歴保存A(ct) = 履歴保存temp
            ct = ct + 1
        Next

        ' XmlSerializer writes the four public properties, not the private backing fields.
        xs.Serialize(fs, 履歴保存A)
        fs.Close()

    End Sub
    ''' <summary>
    ''' WebBrowser2 version of the attach step, guarded by ntr2.
    ''' </summary>
    Private Sub WebBrowser2_DocumentCompleted(sender As Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser2.DocumentCompleted
        Try
            If ntr2 = 0 Then
                AddHandler WebBrowser2.Document.Click, AddressOf Me.Document_Click2
                ntr2 = 1

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same logic as Document_Click, but reads WebBrowser2's document and clips through
    ''' クリップするToolStripMenuItem1_Click.
    ''' </summary>
    Private Sub Document_Click2(ByVal sender As Object, ByVal e As HtmlElementEventArgs)
        Dim el As HtmlElement = WebBrowser2.Document.GetElementFromPoint(e.MousePosition)

        Dim url As String = Nothing
        If el.TagName = "INPUT" Then
            names2 = el.GetAttribute("alt")
            prices = el.GetAttribute("alt2")
            URLSS = el.GetAttribute("alt3")
            images = el.GetAttribute("alt4")
            Call クリップするToolStripMenuItem1_Click()
        Else
            If Not el.Parent Is Nothing Then
                If el.Parent.TagName = "A" Then
                    url = el.Parent.GetAttribute("href")
                    If Not IsWebUrl(url) Then url = Nothing
                End If
            End If

            If url IsNot Nothing AndAlso url <> "" Then
                Try
                    Process.Start(url)
                    e.ReturnValue = False
                Catch
                End Try
            End If


        End If



    End Sub
    ''' <summary>
    ''' Same scraping as Document_Clicks1 against WebBrowser2; it also writes the caption of
    ''' クリップするToolStripMenuItem.
    ''' </summary>
    Private Sub Document_Clicks2(ByVal sender As Object, ByVal e As HtmlElementEventArgs)

        Dim el As HtmlElement = WebBrowser2.Document.GetElementFromPoint(e.MousePosition)

        Dim url As String = Nothing

        If el.TagName = "A" Then

            url = el.GetAttribute("href")


        ElseIf Not el.Parent Is Nothing Then

            If el.TagName = "P" Then

                names = Regex.Replace(el.InnerHtml, ".*IMG title=.", "")
                names = Regex.Replace(names, "alt.*", "")
                images = Regex.Replace(el.InnerHtml, ".*src=""", "")
                images = Replace(images, """></A>", "")
                URLSS = Regex.Replace(el.InnerHtml, ".*href=""", "")
                URLSS = Regex.Replace(URLSS, """><IMG.*", "￥")
                prices = Regex.Replace(el.InnerHtml, "</SPAN>.*", "")
                prices = Regex.Replace(prices, ".*￥", "￥")
                names2 = Regex.Replace(el.InnerHtml, "<BR><FONT.*", "")

                names2 = Regex.Replace(names2, ".*<BR>", "")
            End If

        End If

        クリップするToolStripMenuItem.Text = names2 & "-" & prices & "-をクリップする"
    End Sub

    ''' <summary>
    ''' Same steps as クリップするToolStripMenuItem_Click; all three clip routines add to the same
    ''' ListBox1 and overwrite the same crip.xml.
    ''' </summary>
    Private Sub クリップするToolStripMenuItem1_Click()

        Dim 履歴保存A As 履歴保存()
        Dim 履歴保存temp As 履歴保存


        Dim A As New 検索結果画面.履歴保存


        A.タイトル = Now.ToString + "【" & prices & "】" & names2
        A.プライス = prices
        A.イメージ = images
        A.リンク = URLSS
        CType(Owner, Form1).ListBox1.Items.Add(A)
        Dim ct As Integer
        Dim filePath As String = Path.Combine(CType(Owner, Form1).TextBox8.Text, "crip.xml")
        Dim fs As FileStream = New FileStream(filePath, FileMode.Create, FileAccess.Write)
        Dim xs As XmlSerializer = New XmlSerializer(GetType(検索結果画面.履歴保存()))
        ReDim 履歴保存A(0)
        ct = 履歴保存A.Length - 1
        For Each 履歴保存temp In CType(Owner, Form1).ListBox1.Items

            ReDim Preserve 履歴保存A(ct)
            履歴保存A(ct) = 履歴保存temp
            ct = ct + 1
        Next

        xs.Serialize(fs, 履歴保存A)
        fs.Close()

    End Sub

    ''' <summary>
    ''' WebBrowser3 version of the attach step, guarded by ntr3.
    ''' </summary>
    Private Sub WebBrowser3_DocumentCompleted(sender As Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser3.DocumentCompleted
        Try
            If ntr3 = 0 Then
                AddHandler WebBrowser3.Document.Click, AddressOf Me.Document_Click3
                ntr3 = 1

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' WebBrowser3 version of Document_Click, clipping through クリップするToolStripMenuItem2_Click.
    ''' </summary>
    Private Sub Document_Click3(ByVal sender As Object, ByVal e As HtmlElementEventArgs)
        Dim el As HtmlElement = WebBrowser3.Document.GetElementFromPoint(e.MousePosition)

        Dim url As String = Nothing
        If el.TagName = "INPUT" Then
            names2 = el.GetAttribute("alt")
            prices = el.GetAttribute("alt2")
            URLSS = el.GetAttribute("alt3")
            images = el.GetAttribute("alt4")
            Call クリップするToolStripMenuItem2_Click()
        Else
            If Not el.Parent Is Nothing Then
                If el.Parent.TagName = "A" Then
                    url = el.Parent.GetAttribute("href")
                    If Not IsWebUrl(url) Then url = Nothing
                End If
            End If

            If url IsNot Nothing AndAlso url <> "" Then
                Try
                    Process.Start(url)
                    e.ReturnValue = False
                Catch
                End Try
            End If


        End If

    End Sub
    Private Sub Document_Clicks3(ByVal sender As Object, ByVal e As HtmlElementEventArgs)
        Dim element As HtmlElement = WebBrowser3.Document.GetElementFromPoint(e.MousePosition)
        Dim url As String = Nothing
        If element.TagName = "A" Then

            url = element.GetAttribute("href")


        ElseIf Not element.Parent Is Nothing Then

            ' This version also accepts a child of a P but still parses the clicked element's own
            ' InnerHtml. Its caption goes to クリップするToolStripMenuItem1 and changes only when this
            ' test passes.
            If element.TagName = "P" Or element.Parent.TagName = "P" Then

                names = Regex.Replace(element.InnerHtml, ".*IMG title=.", "")
                names = Regex.Replace(names, "alt.*", "")
                images = Regex.Replace(element.InnerHtml, ".*src=""", "")
                images = Replace(images, """></A>", "")
                URLSS = Regex.Replace(element.InnerHtml, ".*href=""", "")
                URLSS = Regex.Replace(URLSS, """><IMG.*", "￥")
                prices = Regex.Replace(element.InnerHtml, "</SPAN>.*", "")
                prices = Regex.Replace(prices, ".*￥", "￥")
                names2 = Regex.Replace(element.InnerHtml, "<BR><FONT.*", "")

                names2 = Regex.Replace(names2, ".*<BR>", "")
                クリップするToolStripMenuItem1.Text = names2 & "-" & prices & "-をクリップする"
            End If

        End If
    End Sub
    ''' <summary>
    ''' Third clip routine, reached from clicks in WebBrowser3.
    ''' </summary>
    Private Sub クリップするToolStripMenuItem2_Click()

        Dim 履歴保存A As 履歴保存()
        Dim 履歴保存temp As 履歴保存
        Dim A As New 検索結果画面.履歴保存


        A.タイトル = Now.ToString + "【" & prices & "】" & names2
        A.プライス = prices
        A.イメージ = images
        A.リンク = URLSS
        CType(Owner, Form1).ListBox1.Items.Add(A)
        Dim ct As Integer
        Dim filePath As String = Path.Combine(CType(Owner, Form1).TextBox8.Text, "crip.xml")
        Dim fs As FileStream = New FileStream(filePath, FileMode.Create, FileAccess.Write)
        Dim xs As XmlSerializer = New XmlSerializer(GetType(検索結果画面.履歴保存()))
        ReDim 履歴保存A(0)
        ct = 履歴保存A.Length - 1
        For Each 履歴保存temp In CType(Owner, Form1).ListBox1.Items

            ReDim Preserve 履歴保存A(ct)
            履歴保存A(ct) = 履歴保存temp
            ct = ct + 1
        Next

        xs.Serialize(fs, 履歴保存A)
        fs.Close()

    End Sub

    Private Sub 検索結果画面_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' The owner's text is placed as raw markup inside body, so its tags render as HTML. Each
        ' assignment later raises that browser's DocumentCompleted, which attaches the click
        ' handler.
        WebBrowser1.DocumentText = "<html><body>" + CType(Owner, Form1).TextBox5.Text + "</body></html>"
        WebBrowser2.DocumentText = "<html><body>" + CType(Owner, Form1).TextBox6.Text + "</body></html>"
        WebBrowser3.DocumentText = "<html><body>" + CType(Owner, Form1).TextBox7.Text + "</body></html>"
        Label1.Text = CType(Owner, Form1).TextBox9.Text
        Label3.Text = CType(Owner, Form1).TextBox10.Text
        Label5.Text = CType(Owner, Form1).TextBox11.Text

    End Sub
    ''' <summary>
    ''' Needs an absolute URI with the http or https scheme; Nothing, empty or relative strings make
    ''' TryCreate return False.
    ''' </summary>
    Private Shared Function IsWebUrl(ByVal url As String) As Boolean
        Dim parsed As Uri = Nothing
        Return Uri.TryCreate(url, UriKind.Absolute, parsed) AndAlso
            (parsed.Scheme = Uri.UriSchemeHttp OrElse parsed.Scheme = Uri.UriSchemeHttps)
    End Function
    ''' <summary>
    ''' One clip entry as stored in crip.xml; XmlSerializer writes its four public properties as
    ''' elements under their Japanese names.
    ''' </summary>
    Public Structure 履歴保存
        Private titles As String
        Public Property タイトル() As String
            Get
                Return titles
            End Get
            Set(ByVal value As String)
                titles = value
            End Set
        End Property
        Private URLs As String
        Public Property リンク() As String
            Get
                Return URLs
            End Get
            Set(ByVal value As String)
                URLs = value
            End Set
        End Property
        Private Prices As String
        Public Property プライス() As String
            Get
                Return Prices
            End Get
            Set(ByVal value As String)
                Prices = value
            End Set
        End Property
        Private Images As String
        Public Property イメージ() As String
            Get
                Return Images
            End Get
            Set(ByVal value As String)
                Images = value
            End Set
        End Property
        ''' <summary>
        ''' ListBox1 shows each item through ToString, so entries are listed by title, and a Nothing
        ''' title shows as blank.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return titles
        End Function
    End Structure
End Class
