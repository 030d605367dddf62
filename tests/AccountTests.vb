Imports System.IO
Imports System.Reflection

''' <summary>The account dialog (ユーザー) that Alt+Shift+R opens over Form1.</summary>
Public Class AccountTests

    ''' <summary>
    ''' Opening the dialog through Form1's key handler, the test expects its four boxes to show the
    ''' Yahoo application ID, then the Rakuten developer ID, the Amazon key and the Amazon secret.
    ''' Editing two of them and clicking Button7 should rewrite user.xml encrypted and change
    ''' Form1's selected account at once.
    ''' </summary>
    <Fact>
    Public Sub DialogShowsStoredIdsAndSavesNewOnesEncrypted()
        Ui.Run(Sub()
                   Dim folder As String = NewFolder()
                   WriteUser(Path.Combine(folder, "user.xml"), Account("rakuten-dev", "yahoo-app", "AKID", "secret"))
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   form.Show()
                   Dim shown As String() = Nothing
                   ' The answer is registered before the key press because the dialog opens
                   ' modally inside OnKeyDown. The Ui.Answer timer then fires from the dialog's
                   ' own message loop, reads and edits the boxes and clicks Button7, and only
                   ' after that does the Invoke return.
                   Answer(New List(Of String), New Dictionary(Of String, Action(Of Form)) From {
                          {"ユーザーアカウント登録画面", Sub(f)
                                                   Dim dialog As ユーザー = CType(f, ユーザー)
                                                   ' The boxes are read before any edit, so shown holds
                                                   ' the values loaded from user.xml; shown stays
                                                   ' Nothing if no form with this caption ever opened.
                                                   shown = {dialog.TextBox2.Text, dialog.TextBox4.Text, dialog.TextBox5.Text, dialog.TextBox6.Text}
                                                   dialog.TextBox4.Text = "new-rakuten-dev"
                                                   dialog.TextBox6.Text = "new-secret"
                                                   dialog.Button7.PerformClick()
                                               End Sub}})
                   ' Alt+Shift+R
                   GetType(Form).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {New KeyEventArgs(Keys.R Or Keys.Alt Or Keys.Shift)})

                   Assert.Equal({"yahoo-app", "rakuten-dev", "AKID", "secret"}, shown)
                   Dim saved As String = File.ReadAllText(Path.Combine(folder, "user.xml"))
                   ' The file was written as plain XML, so a missing declaration shows that saving
                   ' encrypted it, and CrypToText below turns it back into XML.
                   Assert.DoesNotContain("<?xml", saved)
                   Assert.Contains("<楽天デベロッパーID>new-rakuten-dev</楽天デベロッパーID>", form.CrypToText(saved))
                   Assert.Equal("new-secret", CType(form.ListBox11.SelectedItem, ユーザー.MyStruct).ＡＭＡＺＯＮアクセスキー)
                   form.Close()

                   ' My.Forms gives a new Form1 after the old one is closed, and that form reads
                   ' user.xml afresh, so the new ID must have reached the disk and not only
                   ' memory.
                   Dim again As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   again.Show()
                   Assert.Equal("new-rakuten-dev", CType(again.ListBox11.SelectedItem, ユーザー.MyStruct).楽天デベロッパーID)
                   again.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Once Form1 has started, user.xml is overwritten in plain XML. The dialog is expected to
    ''' report an error while it loads, open anyway, and leave the file it could not read as it is.
    ''' </summary>
    <Fact>
    Public Sub UserXmlTheDialogCannotReadIsKeptAndReported()
        Ui.Run(Sub()
                   Dim folder As String = NewFolder()
                   Dim user As String = Path.Combine(folder, "user.xml")
                   WriteUser(user, Account("rakuten-dev", "yahoo-app", "AKID", "secret"))
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   form.Show()
                   ' put back unencrypted while the program runs, as the distributor ships it
                   WriteUser(user, Account("plain-dev", "yahoo-app", "AKID", "secret"))
                   Dim seen As New List(Of String)
                   ' the dialog reports while it loads, then opens: it is closed after the report
                   Answer(seen, New Dictionary(Of String, Action(Of Form)) From {
                          {"エラー", Sub(box)
                                      box.DialogResult = DialogResult.OK
                                      ' The dialog's answer is registered only after the error box
                                      ' is answered, so seen records the dialog after the report,
                                      ' and the order asserted below shows that the report came
                                      ' first.
                                      Answer(seen, New Dictionary(Of String, Action(Of Form)) From {{"ユーザーアカウント登録画面", Sub(dialog) dialog.Close()}})
                                  End Sub}})
                   GetType(Form).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {New KeyEventArgs(Keys.R Or Keys.Alt Or Keys.Shift)})
                   Assert.Equal({"エラー", "ユーザーアカウント登録画面"}, seen)
                   ' Reading the file without decryption still finds the plain tag, so opening the
                   ' dialog neither rewrote nor removed it.
                   Assert.Contains("<楽天デベロッパーID>plain-dev</楽天デベロッパーID>", File.ReadAllText(user))
                   form.Close()
               End Sub)
    End Sub
End Class
