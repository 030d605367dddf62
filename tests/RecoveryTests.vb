Imports System.IO

''' <summary>The start's paths that talk to the update server and the distributor's FTP server (both stand-ins in stubs/).</summary>
Public Class RecoveryTests

    ''' <summary>
    ''' Both a file that is not XML and a valid but empty array should make the start replace
    ''' user.xml with the distributor's copy. The start should then load that copy's rakuten-dev
    ''' account and save it encrypted.
    ''' </summary>
    <Theory>
    <InlineData("broken")>
    <InlineData("<?xml version=""1.0""?><ArrayOfMyStruct></ArrayOfMyStruct>")>
    Public Sub BrokenOrEmptyUserXmlIsReplacedByTheDistributorsCopy(ByVal content As String)
        Ui.Run(Sub()
                   Dim folder As String = NewFolder()
                   File.WriteAllText(Path.Combine(folder, "user.xml"), content)
                   Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                   form.Show()
                   Assert.Equal("rakuten-dev", CType(form.ListBox11.SelectedItem, ユーザー.MyStruct).楽天デベロッパーID)
                   Assert.Contains("<楽天デベロッパーID>rakuten-dev</楽天デベロッパーID>", form.CrypToText(File.ReadAllText(Path.Combine(folder, "user.xml"))))
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub NewerVersionDownloadsAndStartsTheUpdaterAndExits()
        ' index.html lies four folders above the test binaries, under stubs/data. ShopStub reads
        ' it on every request, so editing it here takes effect without restarting the server.
        Dim index As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "data", "index.html"))
        Dim current As String = File.ReadAllText(index)
        Try
            ' Changing バージョン1 to バージョン2 in the served page is what makes the program offer an
            ' update; the Finally puts the text back so later tests see no newer version.
            File.WriteAllText(index, current.Replace("バージョン1", "バージョン2"))
            Ui.Run(Sub()
                       Dim folder As String = NewFolder()
                       WriteUser(Path.Combine(folder, "user.xml"), Account("rakuten-dev", "yahoo-app", "AKID", "secret"))
                       Dim form As Form1 = lowprice_checker.My.MyProject.Forms.Form1
                       Dim seen As New List(Of String)
                       Answer(seen, New Dictionary(Of String, Action(Of Form)) From {
                              {"最安値チェッカーの新しいバージョンがあります", Sub(box) box.DialogResult = DialogResult.OK}})
                       ' The program disposes the form during its own load, so Show can throw
                       ' ObjectDisposedException; only that exception is ignored.
                       Try
                           form.Show()
                       Catch ex As ObjectDisposedException
                       End Try
                       Assert.Equal({"最安値チェッカーの新しいバージョンがあります"}, seen)
                       ' Superscription.exe appends to Superscription.log in the current folder,
                       ' which NewFolder made the test folder. The log appearing within 30 seconds
                       ' shows the updater was downloaded and started.
                       WaitFor(Function() File.Exists(Path.Combine(folder, "Superscription.log")))
                       Assert.True(form.IsDisposed)
                       ' the start stopped before user.xml
                       Assert.StartsWith("<?xml", File.ReadAllText(Path.Combine(folder, "user.xml")))
                   End Sub)
        Finally
            File.WriteAllText(index, current)
        End Try
    End Sub
End Class
