Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests must run one at a time, as the assembly attribute sets, because NewFolder changes the
''' process's current directory and every test shares the one UI thread of Ui.Run.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartLoadsClipsAndAccountAndLeavesUserXmlEncrypted()
        Ui.Run(Sub()
                   Dim folder As String = NewFolder()
                   WriteUser(Path.Combine(folder, "user.xml"), Account("rakuten-dev", "yahoo-app", "AKID", "secret"))
                   WriteClips(folder, New 検索結果画面.履歴保存 With {.タイトル = "2026/12/01 10:00:00【1980】clipped item", .リンク = "http://shop.example/1"})
                   ' A leftover Superscription.exe is placed in the folder; the start is expected
                   ' to delete it.
                   File.WriteAllText(Path.Combine(folder, "Superscription.exe"), "left over")

                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   form.Show()

                   Assert.Equal("最安値チェッカー 1.4", form.Text)
                   Assert.False(File.Exists(Path.Combine(folder, "Superscription.exe")))
                   Assert.Equal({"2026/12/01 10:00:00【1980】clipped item"}, form.ListBox1.Items.Cast(Of Object).Select(Function(i) i.ToString()))
                   ' ComboBox1's two entries are 安い順 and 高い順, so sort index 0 in SearchTests is
                   ' 安い順.
                   Assert.Equal({"安い順", "高い順"}, form.ComboBox1.Items.Cast(Of String))
                   Assert.Equal("rakuten-dev", CType(form.ListBox11.SelectedItem, ユーザー.MyStruct).楽天デベロッパーID)
                   Dim onDisk As String = File.ReadAllText(Path.Combine(folder, "user.xml"))
                   ' user.xml was written in plain XML, so the missing declaration shows that the
                   ' start encrypted it in place; CrypToText gives the account back.
                   Assert.DoesNotContain("<?xml", onDisk)
                   Assert.Contains("<楽天デベロッパーID>rakuten-dev</楽天デベロッパーID>", form.CrypToText(onDisk))
                   form.Close()
               End Sub)
    End Sub
End Class

''' <summary>
''' With no user.xml in the folder, the start is expected to ask for a settings file through the
''' 初期設定ファイルを開く dialog.
''' </summary>
Public Class StartWithoutUserXmlTests

    <Fact>
    Public Sub ChosenSettingsFileIsCopiedInAndLoaded()
        Ui.Run(Sub()
                   Dim folder As String = NewFolder()
                   ' The chosen file lies in the temp folder, outside the test folder, so finding
                   ' chosen-dev in the folder's user.xml shows the file was copied in, and
                   ' encrypted, rather than read where it lies.
                   Dim chosen As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
                   WriteUser(chosen, Account("chosen-dev", "yahoo-app", "AKID", "secret"))
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   Dim seen As New List(Of String)
                   Answer(seen, New Dictionary(Of String, Action(Of Form)) From {
                          {"初期設定ファイルを開く", Sub(dialog) ChooseFile(dialog, chosen)}})
                   form.Show()
                   Assert.Equal({"初期設定ファイルを開く"}, seen)
                   Assert.Equal("chosen-dev", CType(form.ListBox11.SelectedItem, ユーザー.MyStruct).楽天デベロッパーID)
                   Assert.Contains("chosen-dev", form.CrypToText(File.ReadAllText(Path.Combine(folder, "user.xml"))))
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub CancelledChoiceWarnsAndExits()
        Ui.Run(Sub()
                   NewFolder()
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   Dim seen As New List(Of String)
                   Answer(seen, New Dictionary(Of String, Action(Of Form)) From {
                          {"初期設定ファイルを開く", Sub(dialog) dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick()},
                          {"再インストール必須", Sub(box) box.DialogResult = DialogResult.OK}})
                   Try
                       form.Show()
                   Catch ex As ObjectDisposedException
                   End Try
                   Assert.Equal({"初期設定ファイルを開く", "再インストール必須"}, seen)
                   Assert.True(form.IsDisposed)
               End Sub)
    End Sub
End Class
