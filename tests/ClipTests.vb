Imports System.IO
Imports System.Reflection

''' <summary>Clipping from the results window and the clip history tab of Form1.</summary>
Public Class ClipTests

    ''' <summary>
    ''' Only the title and link are set, and every other field keeps its default; the title carries
    ''' the 【price】 part that the tests check.
    ''' </summary>
    Private Shared Function Clip(ByVal title As String, ByVal link As String) As 検索結果画面.履歴保存
        Return New 検索結果画面.履歴保存 With {.タイトル = title, .リンク = link}
    End Function

    ''' <summary>
    ''' Entries are compared by their ToString text, which the assertions expect to be the clip
    ''' titles.
    ''' </summary>
    Private Shared Function Titles(ByVal form As Form1) As String()
        Return form.ListBox1.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray()
    End Function

    ''' <summary>
    ''' For each of the three panes, the test sets the private fields that a click would fill and
    ''' then invokes that pane's clip handler. It expects three history entries in click order,
    ''' crip.xml holding their links, and a restarted Form1 loading them back.
    ''' </summary>
    <Fact>
    Public Sub EachPaneClipsIntoTheHistoryAndCripXmlWhichTheNextStartLoads()
        Ui.Run(Sub()
                   Dim folder As String = NewFolder()
                   WriteUser(Path.Combine(folder, "user.xml"), Account("rakuten-dev", "yahoo-app", "AKID", "secret"))
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   form.Show()
                   Dim results As New 検索結果画面
                   results.Show(form)
                   ' what Document_Click, Document_Click2 and Document_Click3 read from the clicked button and run
                   Dim panes = {"クリップするToolStripMenuItem_Click", "クリップするToolStripMenuItem1_Click", "クリップするToolStripMenuItem2_Click"}
                   For i As Integer = 0 To 2
                       For Each field In {"names2", "prices", "URLSS", "images"}
                           Dim value As String = field & (i + 1)
                           ' Each pane gets its own values, for example names22, URLSS2 and 2000
                           ' for the second pane, so every entry can be traced back to the pane
                           ' that made it.
                           If field = "prices" Then value = CStr(1000 * (i + 1))
                           ' These are private instance fields, hence NonPublic Or Instance. If a
                           ' field is renamed, GetField returns Nothing and SetValue throws.
                           GetType(検索結果画面).GetField(field, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(results, value)
                       Next
                       GetType(検索結果画面).GetMethod(panes(i), BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(results, Nothing)
                   Next
                   Assert.Equal(3, form.ListBox1.Items.Count)
                   ' Only the end of the title is checked, and it is expected to be 【price】name,
                   ' for example 【1000】names21; any prefix in front of it is not checked.
                   Assert.EndsWith("【1000】names21", Titles(form)(0))
                   Assert.EndsWith("【3000】names23", Titles(form)(2))
                   Assert.Equal({"URLSS1", "URLSS2", "URLSS3"}, ReadClips(Path.Combine(folder, "crip.xml")).Select(Function(c) c.リンク))
                   results.Close()
                   form.Close()

                   Dim again As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   again.Show()
                   Assert.Equal(3, again.ListBox1.Items.Count)
                   ' The restarted form is expected to expose the second clip's price, 2000, as
                   ' its プライス.
                   Assert.Equal("2000", CType(again.ListBox1.Items(1), 検索結果画面.履歴保存).プライス)
                   again.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' A delete with nothing selected should ask nothing and remove nothing. A confirmed delete
    ''' should rewrite crip.xml with the clips that remain, and deleting the last one should remove
    ''' the file entirely.
    ''' </summary>
    <Fact>
    Public Sub DeletingAskedYesRewritesCripXmlAndRemovesItWithTheLastItem()
        Ui.Run(Sub()
                   Dim folder As String = NewFolder()
                   WriteUser(Path.Combine(folder, "user.xml"), Account("rakuten-dev", "yahoo-app", "AKID", "secret"))
                   WriteClips(folder, Clip("t1【100】first", "http://shop.example/1"), Clip("t2【200】second", "http://shop.example/2"))
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   form.Show()
                   Dim seen As New List(Of String)
                   ' This one answer clicks Yes on every 確認 box that appears later in the test.
                   Answer(seen, New Dictionary(Of String, Action(Of Form)) From {{"確認", Sub(box) box.DialogResult = DialogResult.Yes}})

                   form.削除するToolStripMenuItem.PerformClick()
                   ' An empty seen shows that no confirmation was asked while nothing was
                   ' selected.
                   Assert.Empty(seen)
                   Assert.Equal(2, form.ListBox1.Items.Count)

                   form.ListBox1.SelectedIndex = 0
                   form.削除するToolStripMenuItem.PerformClick()
                   Assert.Equal({"確認"}, seen)
                   Assert.Equal({"t2【200】second"}, Titles(form))
                   Assert.Equal({"http://shop.example/2"}, ReadClips(Path.Combine(folder, "crip.xml")).Select(Function(c) c.リンク))

                   form.ListBox1.SelectedIndex = 0
                   form.削除するToolStripMenuItem.PerformClick()
                   Assert.Empty(form.ListBox1.Items)
                   ' With the last clip gone, the expected state is no crip.xml at all rather than
                   ' one holding an empty list.
                   Assert.False(File.Exists(Path.Combine(folder, "crip.xml")))
                   form.Close()
               End Sub)
    End Sub
End Class
