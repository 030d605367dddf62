Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>Searches through Form1 against the shop stand-in (stubs/ShopStub, as http_proxy) and its catalog.</summary>
Public Class SearchTests

    ''' <summary>
    ''' Starts Form1 in a new folder with the account, searches as Button1 does and returns the
    ''' lowest prices the results window showed (Label1, Label3, Label5), after closing it.
    ''' </summary>
    Private Shared Function Search(ByVal form As Form1, ByVal account As ユーザー.MyStruct, ByVal keyword As String, ByVal low As String, ByVal high As String, ByVal exclude As String, ByVal sort As Integer) As String()
        ' NewFolder makes the new folder current, and that is where Form1 looks for user.xml when
        ' it is shown next.
        WriteUser(Path.Combine(NewFolder(), "user.xml"), account)
        form.Show()
        form.TextBox1.Text = keyword
        form.TextBox2.Text = low
        form.TextBox3.Text = high
        form.TextBox4.Text = exclude
        ' Index 0 is the first ComboBox1 entry, 安い順.
        form.ComboBox1.SelectedIndex = sort
        Dim shown As String() = Nothing
        ' The timer matches the results window by its type name, copies its three lowest-price
        ' labels and closes it. Search returns the timer so it can be stopped; otherwise it would
        ' go on answering windows from a later search in the same test.
        Dim answering As Windows.Forms.Timer = Answer(New List(Of String), New Dictionary(Of String, Action(Of Form)) From {
               {"検索結果画面", Sub(results)
                              Dim r As 検索結果画面 = CType(results, 検索結果画面)
                              shown = {r.Label1.Text, r.Label3.Text, r.Label5.Text}
                              r.Close()
                          End Sub}})
        form.Button1.PerformClick()
        ' Waiting for the background worker as well means Form1's result boxes are filled before
        ' the caller reads them.
        WaitFor(Function() shown IsNot Nothing AndAlso Not form.BackgroundWorker1.IsBusy)
        answering.Stop()
        Return shown
    End Function

    ''' <summary>
    ''' Prices are read in the order listed from each ￥digits&lt;/span&gt;, so ￥2480&lt;/span&gt;
    ''' gives 2480.
    ''' </summary>
    Private Shared Function Prices(ByVal html As String) As Integer()
        Return Regex.Matches(html, "￥(\d+)</span>").Cast(Of Match).Select(Function(m) CInt(m.Groups(1).Value)).ToArray()
    End Function

    Private Shared Function Images(ByVal html As String) As String()
        ' Empty src values are kept, so an item listed without an image shows up as "".
        Return Regex.Matches(html, "<img src=""([^""]*)""").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    ''' <summary>
    ''' This account is shared by most searches; WrongAmazonSecretGivesNoAmazonItems changes only
    ''' its last field.
    ''' </summary>
    Private Shared ReadOnly Known As ユーザー.MyStruct = Account("rakuten-dev", "yahoo-app", "AKID", "secret")

    ''' <summary>
    ''' Rakuten receives minPrice, maxPrice, NGKeyword and sort, and ShopStub's Found applies them.
    ''' The pane should therefore hold only items from 2000 to 6000 that lack 電動 in the title,
    ''' cheapest first, with the first of them as the lowest price.
    ''' </summary>
    <Fact>
    Public Sub RakutenTakesRangeExcludeAndSortFromTheService()
        Ui.Run(Sub()
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   Search(form, Known, "コーヒーミル", "2000", "6000", "電動", 0)
                   Assert.Equal({2480, 2980, 3280, 3980, 4580}, Prices(form.TextBox5.Text))
                   ' The expected title is cut after its 14th character; セラミッ ends exactly there.
                   Assert.Contains("手挽きコーヒーミル セラミッ", form.TextBox5.Text)
                   Assert.Equal("￥2480", form.TextBox9.Text)
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AmazonSignedSearchSortsAndExcludesInTheProgram()
        Ui.Run(Sub()
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   Search(form, Known, "コーヒーミル", "2000", "6000", "電動", 0)
                   ' no price range at Amazon: its first ten items but the 電動 ones, cheapest first
                   Assert.Equal({1580, 2380, 3080, 3180, 4180, 4380, 6980}, Prices(form.TextBox6.Text))
                   Assert.Equal("￥1580", form.TextBox10.Text)
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub YahooTakesRangeAndSortFromTheServiceAndExcludesInTheProgram()
        Ui.Run(Sub()
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   ' the item right after the cheapest is excluded: it must not set the lowest price
                   Search(form, Known, "コーヒーミル", "2000", "6000", "携帯用", 0)
                   Assert.Equal({2580, 3380, 3880, 4780, 5780}, Prices(form.TextBox7.Text))
                   Assert.Equal("￥2580", form.TextBox11.Text)
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ShortTitlesAndAnItemWithoutImageAreListedAsTheyAre()
        Ui.Run(Sub()
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   ' "ケトル 銅製" is shorter than the 14 letters each pane shows; Amazon sends it with no image
                   Search(form, Known, "ケトル", "", "", "", 0)
                   Assert.Equal({2780, 3980}, Prices(form.TextBox5.Text))
                   Assert.Equal({2780, 3980}, Prices(form.TextBox6.Text))
                   Assert.Equal({2780, 3980}, Prices(form.TextBox7.Text))
                   Assert.Contains("<br />ケトル 銅製<br />", form.TextBox6.Text)
                   Assert.Equal({"http://img.example/amazon/kettle.jpg", ""}, Images(form.TextBox6.Text))
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ResultsWindowShowsTheThreeLowestPrices()
        Ui.Run(Sub()
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   ' The labels are Rakuten, Amazon and Yahoo in that order. With no range, each
                   ' shows its own cheapest item.
                   Assert.Equal({"￥1680", "￥1580", "￥1780"}, Search(form, Known, "コーヒーミル", "", "", "", 0))
                   ' again in the same window: Rakuten and Yahoo find nothing, so no lowest price is left from before
                   Assert.Equal({"", "￥1580", ""}, Search(form, Known, "コーヒーミル", "100", "200", "", 0))
                   ' After the searches, the title is unchanged and GroupBox1 is enabled again.
                   Assert.Equal("最安値チェッカー 1.4", form.Text)
                   Assert.True(form.GroupBox1.Enabled)
                   form.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' An empty keyword should raise one エラー box and never start BackgroundWorker1, so the controls
    ''' stay enabled.
    ''' </summary>
    <Fact>
    Public Sub EmptyKeywordSearchesNothing()
        Ui.Run(Sub()
                   WriteUser(Path.Combine(NewFolder(), "user.xml"), Known)
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   form.Show()
                   Dim seen As New List(Of String)
                   Answer(seen, New Dictionary(Of String, Action(Of Form)) From {{"エラー", Sub(box) box.DialogResult = DialogResult.OK}})
                   form.Button1.PerformClick()
                   Assert.Equal({"エラー"}, seen)
                   Assert.False(form.BackgroundWorker1.IsBusy)
                   Assert.True(form.GroupBox1.Enabled)
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WrongAmazonSecretGivesNoAmazonItems()
        Ui.Run(Sub()
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   ' ShopStub signs with the key it holds for AKID, which does not match "wrong",
                   ' so it answers 403. The Amazon pane and its lowest price should stay empty
                   ' while Rakuten still fills.
                   Search(form, Account("rakuten-dev", "yahoo-app", "AKID", "wrong"), "コーヒーミル", "", "", "", 0)
                   Assert.Equal("", form.TextBox6.Text)
                   Assert.Equal("", form.TextBox10.Text)
                   Assert.NotEqual("", form.TextBox5.Text)
                   form.Close()
               End Sub)
    End Sub
End Class
