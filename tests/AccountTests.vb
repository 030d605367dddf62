Imports System.IO
Imports System.Reflection

''' <summary>The account dialog (ユーザー) that Alt+Shift+R opens over Form1.</summary>
Public Class AccountTests

    <Fact>
    Public Sub DialogShowsStoredIdsAndSavesNewOnesEncrypted()
        Ui.Run(Sub()
                   Dim folder As String = NewFolder()
                   WriteUser(Path.Combine(folder, "user.xml"), Account("rakuten-dev", "yahoo-app", "AKID", "secret"))
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   form.Show()
                   Dim shown As String() = Nothing
                   Answer(New List(Of String), New Dictionary(Of String, Action(Of Form)) From {
                          {"ユーザーアカウント登録画面", Sub(f)
                                                   Dim dialog As ユーザー = CType(f, ユーザー)
                                                   shown = {dialog.TextBox2.Text, dialog.TextBox4.Text, dialog.TextBox5.Text, dialog.TextBox6.Text}
                                                   dialog.TextBox4.Text = "new-rakuten-dev"
                                                   dialog.TextBox6.Text = "new-secret"
                                                   dialog.Button7.PerformClick()
                                               End Sub}})
                   ' Alt+Shift+R
                   GetType(Form).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {New KeyEventArgs(Keys.R Or Keys.Alt Or Keys.Shift)})

                   Assert.Equal({"yahoo-app", "rakuten-dev", "AKID", "secret"}, shown)
                   Dim saved As String = File.ReadAllText(Path.Combine(folder, "user.xml"))
                   Assert.DoesNotContain("<?xml", saved)
                   Assert.Contains("<楽天デベロッパーID>new-rakuten-dev</楽天デベロッパーID>", form.CrypToText(saved))
                   Assert.Equal("new-secret", CType(form.ListBox11.SelectedItem, ユーザー.MyStruct).ＡＭＡＺＯＮアクセスキー)
                   form.Close()

                   Dim again As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   again.Show()
                   Assert.Equal("new-rakuten-dev", CType(again.ListBox11.SelectedItem, ユーザー.MyStruct).楽天デベロッパーID)
                   again.Close()
               End Sub)
    End Sub
End Class
