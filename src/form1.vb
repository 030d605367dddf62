Imports System.Text
Imports System.Net
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Web

''' <summary>
''' Searches three shopping web services for a keyword and lists their cheapest or dearest offers as
''' HTML snippets. On load the form checks a remote page for a newer version, then loads a settings
''' file that may be encrypted, fills ListBox11 from it and selects the first record, whose service
''' IDs the searches use. It also loads a saved history list. A search click copies the inputs into
''' fields and runs 楽天, アマゾン and ヤフー one after another on BackgroundWorker1; each parser fills the
''' shared titles, prices, urls and images fields for one item and then has a display routine run on
''' the UI thread. When the worker finishes, the 検索結果画面 dialog opens, and TextToCryp and CrypToText
''' convert the settings file between plain XML and Base64 TripleDES text.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' ver appears in the window title and in the update and error messages.
    ''' </summary>
    Private ver = "1.4"
    ''' <summary>
    ''' R_VER is copied into TextBox30 on load, and 更新確認 compares lines of the update page against
    ''' that text box, so the copy must happen first.
    ''' </summary>
    Private R_VER = "バージョン1"

    ''' <summary>
    ''' final is set to "OK" only by 更新確認 after it starts the downloaded updater; Form1_Load tests
    ''' it to stop starting up.
    ''' </summary>
    Private final

    ''' <summary>
    ''' The parameterless UTF8Encoding constructor writes no byte order mark, so files written with
    ''' it begin directly with the XML or Base64 text that ユーザー情報読込 inspects.
    ''' </summary>
    Private UTF8noBOM As New UTF8Encoding()

    ''' <summary>
    ''' fll becomes "HG" only when the user picked a settings file in バージョン把握; ユーザー情報読込 then
    ''' re-encrypts that picked source file instead of writing the local copy twice.
    ''' </summary>
    Dim fll

    Dim gre As Integer


    ''' <summary>
    ''' names, lows, uppers and not_names hold copies of TextBox1 to TextBox4 made in Button1_Click;
    ''' an empty lows, uppers or not_names means that filter is not applied.
    ''' </summary>
    Dim names
    Dim lows
    Dim uppers
    Dim not_names

    ''' <summary>
    ''' sorts holds ComboBox1.SelectedIndex and is compared with enmSort, so index 0 means ascending
    ''' and 1 descending.
    ''' </summary>
    Dim sorts

    Private MyStructユーザー As ユーザー.MyStruct

    ''' <summary>
    ''' Turns the string into UTF-16 bytes, passes them through a TripleDES encryptor built from
    ''' fixed ASCII key and IV strings, and returns the result as Base64. Example: ten characters
    ''' give 20 bytes, padding raises them to the next full 8-byte block, 24, and Base64 of 24 bytes
    ''' is 32 characters.
    ''' </summary>
    Function TextToCryp(ByVal plainText As String) As String


        'キーとIVをセット
        Dim key() As Byte
        ' TripleDES accepts only a 16- or 24-byte key and an 8-byte IV, so assigning other lengths
        ' throws; CrypToText must use the same bytes to read the output back.
        key = System.Text.Encoding.ASCII.GetBytes("YOUR_16CHAR_KEY_")
        Dim iv() As Byte
        iv = System.Text.Encoding.ASCII.GetBytes("YOUR_IV_")
        '3DES暗号化オブジェクト作成
        Dim des As New System.Security.Cryptography.TripleDESCryptoServiceProvider
        des.Key = key
        des.IV = iv

        'ストリームに変換し暗号化するオブジェクト
        Dim ecTransform As System.Security.Cryptography.ICryptoTransform
        ' CreateEncryptor takes the Key and IV current at this moment, so they must be assigned
        ' before this call.
        ecTransform = des.CreateEncryptor()

        Dim enc As Byte()

        'ストリームに書き込むためのメモリストリームを作成
        Using ms As New System.IO.MemoryStream
            'CryptoStreamオブジェクトの作成
            Using cs As New System.Security.Cryptography.CryptoStream(ms, _
                ecTransform, System.Security.Cryptography.CryptoStreamMode.Write)

                Try
                    '暗号化する文字列をバイト配列にする
                    Dim plain() As Byte
                    ' Encoding.Unicode is UTF-16 little-endian, two bytes per character;
                    ' CrypToText decodes with the same encoding, so changing either side alone
                    ' garbles the text.
                    plain = System.Text.Encoding.Unicode.GetBytes(plainText)
                    '書き込む
                    cs.Write(plain, 0, plain.Length)
                    '閉じる
                    cs.FlushFinalBlock()

                    'バイト配列にする
                    enc = ms.ToArray()
                Catch ex As Exception
                    ' The exception is rethrown unchanged, and the Finally block still closes both
                    ' streams as it propagates.
                    Throw
                Finally
                    cs.Close()
                    ms.Close()
                End Try
            End Using
        End Using

        ' Only reached when encryption succeeded, because any failure above is rethrown.
        Return Convert.ToBase64String(enc)

    End Function

    ''' <summary>
    ''' Reverses TextToCryp: the Base64 text is decoded, written through a TripleDES decryptor into
    ''' a memory stream, and the resulting bytes are read as UTF-16. Any failure, such as text that
    ''' is not Base64 or padding that does not check out, is swallowed by the outer Catch, and the
    ''' function then returns Nothing instead of throwing.
    ''' </summary>
    Public Function CrypToText(ByVal crypText As String) As String


        Dim dec() As Byte
        Try
            Dim key() As Byte
            key = System.Text.Encoding.ASCII.GetBytes("YOUR_16CHAR_KEY_")
            Dim iv() As Byte
            iv = System.Text.Encoding.ASCII.GetBytes("YOUR_IV_")
            Dim crypt() As Byte
            ' FromBase64String throws FormatException on text that is not Base64, for example a
            ' plain XML file; that lands in the outer Catch.
            crypt = Convert.FromBase64String(crypText)

            'TripleDESCryptoServiceProviderオブジェクトの作成
            Dim des As New System.Security.Cryptography.TripleDESCryptoServiceProvider
            'キーとIVをセット
            des.Key = key
            des.IV = iv

            'ストリームからデータを読み込み複合化するオブジェクト
            Dim ecTransform As System.Security.Cryptography.ICryptoTransform
            ecTransform = des.CreateDecryptor()

            Using ms As New System.IO.MemoryStream

                ' In Write mode the ciphertext is pushed into the CryptoStream and the decrypted
                ' bytes collect in ms, the same arrangement as in TextToCryp.
                Using cs As New System.Security.Cryptography.CryptoStream(ms, _
                    ecTransform, System.Security.Cryptography.CryptoStreamMode.Write)
                    ' FlushFinalBlock checks and strips the padding, so a wrong key or cut-off
                    ' text throws here; the rethrow below passes it on to the outer Catch.
                    Try
                        '書き込む
                        cs.Write(crypt, 0, crypt.Length)
                        '書き込み終了
                        cs.FlushFinalBlock()

                        'バイト配列にする
                        dec = ms.ToArray()
                    Catch ex As Exception

                        Throw
                    Finally
                        cs.Close()
                        ms.Close()
                    End Try
                End Using
            End Using
            'byte型配列を文字列に変換
            Return System.Text.Encoding.Unicode.GetString(dec)
        Catch

        End Try

    End Function

    ''' <summary>
    ''' Looks only at the form's direct child controls and returns the first MdiClient found, or
    ''' Nothing when the form hosts none.
    ''' </summary>
    Public Shared Function GetMdiClient(ByVal f As Form) As MdiClient
        For Each c As Control In f.Controls
            If TypeOf c Is MdiClient Then
                Return CType(c, MdiClient)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Startup order matters: the update check runs first and may end the application, a leftover
    ''' updater is deleted, the history list is loaded, and only then the settings file, whose
    ''' failure also ends the application.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' KeyPreview lets Form1_KeyDown see Alt+Shift+R even when a child control has the focus.
        Me.KeyPreview = True


        ''あらかじめMDIClientを取得しておく
        Dim mc As MdiClient = GetMdiClient(Me)

        ''MdiClientが取得できればBackColorを設定する
        If Not mc Is Nothing Then
            ' The MDI client area otherwise keeps its own default colour; Invalidate repaints it
            ' with the form's BackColor.
            mc.BackColor = Me.BackColor
            mc.Invalidate()
        End If


        Me.Text = "最安値チェッカー " & ver

        ' TextBox30 must hold R_VER before 更新確認 runs, because that check compares against the text
        ' box, not the field.
        TextBox30.Text = R_VER

        ' TextBox8 is the working folder from which user.xml and crip.xml are read and written
        ' throughout the form.
        TextBox8.Text = Directory.GetCurrentDirectory()

        '自動更新
        更新確認()
        ' Application.Exit only asks the application to shut down, so the explicit Exit Sub keeps
        ' the rest of Load from running.
        If final = "OK" Then
            Application.Exit()
            Exit Sub


        End If
        ' Reached only when no update was started; a Superscription.exe left in the working folder
        ' by an earlier update is removed.
        Dim path As String = System.IO.Directory.GetCurrentDirectory() & "\" & "Superscription.exe"
        If System.IO.File.Exists(path) Then

            System.IO.File.Delete(path)

        End If

        履歴読込()


        バージョン把握()

    End Sub

    ''' <summary>
    ''' Downloads the update page as Shift_JIS text and scans each piece of it that starts at バージョン.
    ''' If a match differs from TextBox30, it tells the user, downloads Superscription.exe into the
    ''' working folder, starts it, sets final to "OK" and asks the application to exit. Any
    ''' exception, such as a missing network connection, is ignored, and startup then continues
    ''' normally.
    ''' </summary>
    Private Sub 更新確認()
        Try


            Dim wc As New WebClient       ' Webクライアントを作成
            Dim rq As HttpWebRequest = CType( _
            WebRequest.Create("http://updates.example/00-lowprice/index.html"), _
            HttpWebRequest)   ' リクエストを作成
            Dim rs As HttpWebResponse = CType( _
            rq.GetResponse, HttpWebResponse)   ' レスポンスを取得
            Dim enc As Encoding = _
            System.Text.Encoding.GetEncoding("Shift_Jis") ' 文字コードを取得
            Dim st As Stream = rs.GetResponseStream        ' ストリームを取得
            Dim sr As New StreamReader(st, enc)            ' StreamReaderを作成
            Dim str As String = sr.ReadToEnd()             ' 全テキスト読み込み
            sr.Close()                                     ' 閉じる
            ' Without Singleline the dot stops at a line break, so each match runs from バージョン to
            ' the end of its line; that line must hold nothing else to compare equal, e.g. バージョン1
            ' equals TextBox30 but バージョン1</p> does not.
            Dim reg As New Regex(
           "バージョン.*")
            Dim mc As Match = reg.Match(str)
            While mc.Success
                If Not mc.Value = TextBox30.Text Then


                    ' TopMost keeps the message box in front of other windows while the update
                    ' starts.
                    TopMost = True

                    MessageBox.Show("現在お使いのバージョンは「" & ver & "」です。" & vbNewLine & vbNewLine & "ツールは一旦、終了し、自動更新を行います。しばらくお待ちください", "最安値チェッカーの新しいバージョンがあります", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' Any file of that name in the working folder is overwritten; Form1_Load
                    ' deletes it on the next start without an update.
                    wc.DownloadFile("http://updates.example/00-lowprice/Superscription.exe", System.IO.Directory.GetCurrentDirectory() & "\" & "Superscription.exe")
                    wc.Dispose()
                    System.Diagnostics.Process.Start(System.IO.Directory.GetCurrentDirectory() & "\" & "Superscription.exe")
                    ' final tells Form1_Load, which resumes after this method returns, to stop
                    ' instead of loading the history and settings.
                    final = "OK"
                    Application.Exit()
                    TopMost = False
                End If
                mc = mc.NextMatch()
            End While

        Catch ex As Exception

            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' Loads the settings file at str into ListBox11, selects its first record and stores the files
    ''' encrypted again. The file may hold plain XML or encrypted text; it is written to disk as
    ''' plain XML and deserialized as ユーザー.MyStruct(), and when that yields nothing a fresh copy is
    ''' downloaded over both str and the local user.xml and the load is retried. Any error left over
    ''' shows a message, deletes both files and ends the application.
    ''' </summary>
    Sub ユーザー情報読込(ByVal str As String)
        Try
            Dim fs As StreamReader
            fs = New StreamReader(str, UTF8noBOM)
            Dim str2 As String
            str2 = fs.ReadToEnd()
            fs.Close()
            Dim str3 As Object
            ' "</ArrayOfMyStruct>" is the closing root tag XmlSerializer writes for an array of
            ' MyStruct, so finding it means the file is already plain XML; anything else is taken
            ' as TextToCryp output.
            If InStr(str2, "</ArrayOfMyStruct>") Then

                str3 = str2

            Else
                ' When decryption fails CrypToText returns Nothing, so the file is rewritten
                ' without any XML, the deserialization below fails, and the download path runs.
                str3 = CrypToText(str2)

            End If

            Dim write As StreamWriter
            ' The plain XML is written back to str because the XmlSerializer below reads from the
            ' file, not from the string.
            write = New StreamWriter(str, False, UTF8noBOM)
            write.Write(str3)
            write.Close()


            ' The loop ends only after at least one record has loaded; a failed download throws
            ' out of the Catch to the outer handler.
            Do While (True)

                Dim aa As ユーザー.MyStruct
                ListBox11.Items.Clear()
                Dim fss As FileStream = _
                New FileStream( _
                str, FileMode.Open, FileAccess.Read)
                Dim elize As XmlSerializer = _
               New XmlSerializer(GetType(ユーザー.MyStruct()))

                Try
                    Dim users As ユーザー.MyStruct() = CType( _
                        elize.Deserialize(fss), ユーザー.MyStruct())
                    fss.Close()
                    For Each aa In users
                        ListBox11.Items.Add(aa)
                    Next
                    ' An empty array is treated like a broken file, so the Catch downloads a
                    ' replacement.
                    If ListBox11.Items.Count = 0 Then
                        Throw New InvalidDataException()
                    Else
                        ' The shop search methods read ListBox11.SelectedItem, so this selection
                        ' supplies their IDs.
                        ListBox11.SelectedIndex = 0

                        Exit Do
                    End If


                Catch ex As Exception

                    ' The stream is closed before the download so the file at str can be
                    ' overwritten.
                    fss.Close()


                    Dim wc As New WebClient
                    wc.Credentials = New Net.NetworkCredential("ftpuser", "FTP_PASSWORD_PLACEHOLDER")
                    wc.DownloadFile("ftp://files.example/www/00-raku/user.xml", str)
                    ' Both targets are written so that the working folder also gets a usable
                    ' user.xml when str is a file picked elsewhere.
                    wc.DownloadFile("ftp://files.example/www/00-raku/user.xml", TextBox8.Text & "\user.xml")
                    wc.Dispose()
                End Try
            Loop


            Dim fs2 As StreamReader
            fs2 = New StreamReader(TextBox8.Text & "\user.xml", UTF8noBOM)
            Dim str4 As String
            str4 = fs2.ReadToEnd()
            fs2.Close()
            Dim str5
            ' Text containing this exact declaration counts as plain XML and is encrypted before
            ' saving; text without it is taken as already encrypted and kept as it is.
            If InStr(str4, ("<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?>")) Then

                str5 = TextToCryp(str4)
            Else
                str5 = str4

            End If


            Dim write2 As StreamWriter
            write2 = New StreamWriter(TextBox8.Text & "\user.xml", False, UTF8noBOM)
            write2.Write(str5)

            write2.Close()
            ' "HG" means str is the file the user picked: that file is encrypted in place from its
            ' current plain contents, while the local user.xml already received str5 above.
            If fll = "HG" Then

                Dim sr As StreamReader = New StreamReader(str, UTF8noBOM)
                Dim st2 As String = sr.ReadToEnd()
                sr.Close()

                Dim st22 = TextToCryp(st2)


                '文字コードを指定して書き込む
                Dim sw As StreamWriter = New StreamWriter(str, False, UTF8noBOM)
                sw.Write(st22)


                sw.Close()

            Else

                ' In the normal path str is the local user.xml itself, so both writes store str5
                ' in the same file.
                Dim write3 As StreamWriter
                write3 = New StreamWriter(str, False, UTF8noBOM)
                write3.Write(str5)
                write3.Close()
                Dim write4 As StreamWriter
                write4 = New StreamWriter(TextBox8.Text & "\user.xml", False, UTF8noBOM)
                write4.Write(str5)


                write4.Close()

            End If


        Catch ex As Exception
            ' Any failure while loading or saving ends up here; both copies are deleted, so the
            ' next start asks for a settings file again.
            MessageBox.Show("現在お使いのバージョンは「" & ver & "」です。" & vbNewLine & vbNewLine & "起動に必要な構成ファイルが壊れている可能性があります。" & vbNewLine & vbNewLine & "配布元に起動ファイルの再ダウンロードを要求してください。", "再ダウンロード検討", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Try
                If File.Exists(TextBox8.Text & "\user.xml") Then
                    File.Delete(TextBox8.Text & "\user.xml")
                End If
                If File.Exists(str) Then
                    File.Delete(str)
                End If
            Catch ex2 As Exception

            End Try


            Application.Exit()
            Exit Sub

        End Try


    End Sub


    ''' <summary>
    ''' An existing user.xml in the working folder is loaded directly. Otherwise the user picks an
    ''' XML file, starting from the desktop; it is copied to the working folder, fll is set to "HG"
    ''' and the picked source is loaded. Cancelling, or any error, shows a message, removes the
    ''' local user.xml and ends the application.
    ''' </summary>
    Private Sub バージョン把握()

        Try
            Dim check_root = TextBox8.Text & "\user.xml"

            If File.Exists(check_root) Then
                ユーザー情報読込(TextBox8.Text & "\user.xml")
                Exit Sub

            End If

            OpenFileDialog1.InitialDirectory = _
            Environment.GetFolderPath( _
                Environment.SpecialFolder.DesktopDirectory)
            OpenFileDialog1.Title = "初期設定ファイルを開く"
            OpenFileDialog1.Filter = "XMLファイル(*.xml)|*.xml"
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Dim srcFileName As String = OpenFileDialog1.FileName

                Dim dstFileName As String = TextBox8.Text & "\user.xml"
                Try

                    ' An existing file is overwritten; a copy failure is rethrown to the outer
                    ' Catch, which deletes the local file and exits.
                    File.Copy(srcFileName, dstFileName, True)
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                    Throw
                End Try
                ' fll must be set before the call so that ユーザー情報読込 re-encrypts the picked source
                ' file.
                fll = "HG"
                ユーザー情報読込(srcFileName)

                Exit Sub
            Else
                MessageBox.Show("現在お使いのバージョンは「" & ver & "」です。" & vbNewLine & vbNewLine & "起動に必要な構成ファイルがみつかりません。", "再インストール必須", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If File.Exists(TextBox8.Text & "\user.xml") Then
                    File.Delete(TextBox8.Text & "\user.xml")
                End If
                Application.Exit()
                Exit Sub
            End If




        Catch ex As Exception
            MessageBox.Show("現在お使いの楽増バージョンは「" & ver & "」です。" & vbNewLine & vbNewLine & ex.Message & vbNewLine & vbNewLine & ex.StackTrace & vbNewLine & vbNewLine & "制作元にエラー画面を添付し、問い合わせてください。" & "ツールは終了します。", "予期せぬエラー・場所は「バージョン確認」", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If File.Exists(TextBox8.Text & "\user.xml") Then
                File.Delete(TextBox8.Text & "\user.xml")
            End If
            Application.Exit()
            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' Fills ListBox1 with the saved history entries from crip.xml when that file exists; a file
    ''' that fails to deserialize leaves the list empty instead of stopping startup. The two sort
    ''' choices are added afterwards.
    ''' </summary>
    Private Sub 履歴読込()

        Dim root As String = TextBox8.Text & "\crip.xml"
        If File.Exists(root) Then


            Dim fs As FileStream
            fs = New FileStream _
            (root, FileMode.Open, FileAccess.Read)
            Dim itm As 検索結果画面.履歴保存
            Dim elize As XmlSerializer
            elize = New XmlSerializer(GetType(検索結果画面.履歴保存()))
            ' Starting from an empty array keeps the For Each harmless when deserialization
            ' throws.
            Dim records As 検索結果画面.履歴保存() = {}
            Try
                records = CType(elize.Deserialize(fs), 検索結果画面.履歴保存())
            Catch ex As Exception
            End Try
            fs.Close()
            For Each itm In records
                ListBox1.Items.Add(itm)

            Next
        End If

        ' The item order must match enmSort: index 0 (安い順) equals ASC and index 1 (高い順) equals
        ' DESC, because Button1_Click stores the index and the parsers compare it with enmSort.
        ComboBox1.Items.Add("安い順")
        ComboBox1.Items.Add("高い順")

        ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Alt+Shift+R opens the ユーザー dialog modally, and Dispose releases it once it closes.
        If e.KeyCode = Keys.R Then
            If e.Alt And e.Shift Then
                Dim frmDialog As New ユーザー
                frmDialog.ShowDialog(Me)
                frmDialog.Dispose()

            Else
            End If
        Else
        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick


    End Sub

    Private Sub ユーザー情報設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim frmDialog As New ユーザー
        frmDialog.ShowDialog(Me)
        frmDialog.Dispose()
    End Sub

    ''' <summary>
    ''' Rejects an empty keyword, then copies the inputs and sort choice into fields, disables
    ''' GroupBox1 until BackgroundWorker1_RunWorkerCompleted re-enables it, clears the previous
    ''' output boxes and grid, and starts the worker.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If TextBox1.Text = "" Then
            MessageBox.Show("検索ワードを記入してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub

        End If

        names = TextBox1.Text
        lows = TextBox2.Text
        uppers = TextBox3.Text
        not_names = TextBox4.Text

        sorts = ComboBox1.SelectedIndex

        GroupBox1.Enabled = False
        Me.Text = "調査しています"

        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        TextBox9.Text = ""
        TextBox10.Text = ""
        TextBox11.Text = ""

        ' DataGridView1 collects the アマゾン rows and must be empty before くわけ adds and sorts new
        ' ones.
        DataGridView1.Rows.Clear()
        ' RunWorkerAsync throws InvalidOperationException if the worker is still running.
        BackgroundWorker1.RunWorkerAsync()

    End Sub


    ''' <summary>
    ''' The three searches run one after another on the worker thread; count is reset before each
    ''' because every shop numbers its own items from zero and stops at its own limit.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        count = 0
        楽天()
        count = 0
        アマゾン()
        count = 0
        ヤフー()

    End Sub

    ''' <summary>
    ''' Queries the 楽天 item search with the keyword, price bounds, exclusion word and sort order,
    ''' and passes the UTF-8 response to 楽天くわけ. It is skipped when the selected record has no
    ''' 楽天デベロッパーID, and any exception, network errors included, is swallowed so the other shops
    ''' still run.
    ''' </summary>
    Private Sub 楽天()
        Dim myStruct As ユーザー.MyStruct = ListBox11.SelectedItem

        Try
            If myStruct.楽天デベロッパーID = Nothing Then

                Exit Sub
            Else
            End If

            Dim uri As String
            uri = "http://api.rakuten.co.jp/rws/3.0/rest?"
            uri += "developerId=" & myStruct.楽天デベロッパーID
            uri += "&affiliateId=" & myStruct.楽天アフィリエイトID

            uri += "&operation=ItemSearch"
            uri += "&version=2010-09-15"
            uri += "&keyword=" & HttpUtility.UrlEncode(TextBox1.Text)
            uri += "&availability=1"
            uri += "&imageFlag=1"
            ' %2b and %2d are the URL-escaped + and - signs, giving an ascending or descending
            ' sort by itemPrice.
            If sorts = enmSort.ASC Then

                uri += "&sort=%2bitemPrice"
            ElseIf sorts = enmSort.DESC Then
                uri += "&sort=%2ditemPrice"
            End If
            ' An empty bound is not sent at all, so the service applies no limit on that side.
            If lows <> "" Then
                uri += "&minPrice=" & lows

            End If
            If uppers <> "" Then
                uri += "&maxPrice=" & uppers

            End If
            If not_names <> "" Then

                uri += "&NGKeyword=" & HttpUtility.UrlEncode(TextBox4.Text)

            End If

            ' Uri を使って Web サイトにアクセスする
            Dim webClient As New System.Net.WebClient


            Dim st As System.IO.Stream =
              webClient.OpenRead(uri)

            Dim sr As New System.IO.StreamReader(st, System.Text.Encoding.GetEncoding("UTF-8"))
            Dim www As String = sr.ReadToEnd
            st.Close()
            webClient.Dispose()
            楽天くわけ(www)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Walks the &lt;Item&gt; elements of the response; for each it clears the shared fields, fills
    ''' them with the extractor methods, numbers the item in count and appends it to TextBox5
    ''' through RecvDisp007. TextBox9 gets the first price in ascending mode or the tenth in
    ''' descending mode, and at most ten items are shown.
    ''' </summary>
    Private Sub 楽天くわけ(ByVal str As String)

        ' The dot does not cross line breaks, so a break after every </Item> keeps the greedy
        ' pattern from joining several items into one match; an item that itself spans lines is
        ' not matched.
        str = Replace(str, "</Item>", "</Item>" & vbNewLine)

        Dim reg As New Regex(
    "<Item>.*</Item>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(str)
        While mc.Success


            ' Clearing the fields means a missing tag shows as empty rather than as the previous
            ' item's value.
            titles = ""
            prices = ""
            urls = ""
            images = ""


            アマゾン画像タイトル(mc.Value)

            アマゾン画像価格(mc.Value)

            アマゾン画像(mc.Value)
            アマゾン画像アフィリURL(mc.Value)

            count += 1
            Dim crecv As New RecvDispDelegate007(AddressOf RecvDisp007)
            ' RecvDisp007 is called on the worker thread and moves itself to the UI thread with
            ' Invoke.
            crecv.Invoke("")
            ' Example: with ten results sorted ascending, item 1 is the cheapest; sorted
            ' descending, item 10 is the cheapest of the ten shown.
            If sorts = enmSort.ASC Then

                If count = 1 Then
                    Me.Invoke(Sub() TextBox9.Text = "￥" & prices)
                End If
            ElseIf sorts = enmSort.DESC Then
                If count = 10 Then
                    Me.Invoke(Sub() TextBox9.Text = "￥" & prices)
                End If
            End If


            If count = 10 Then
                '止めたいループの箇所で
                Exit Sub
            End If
            mc = mc.NextMatch()
        End While
    End Sub



    Delegate Sub RecvDispDelegate007(ByVal buffs As String)


    ''' <summary>
    ''' Appends one HTML block for the current item to TextBox5 and shows the running count in the
    ''' title. When called from the worker it re-invokes itself on the UI thread; Invoke waits for
    ''' completion, so the shared fields still hold this item when they are read.
    ''' </summary>
    Private Sub RecvDisp007(ByVal buffs As String)

        Try


            If (Me.TextBox8.InvokeRequired) Then

                Dim d As RecvDispDelegate007
                d = New RecvDispDelegate007(AddressOf RecvDisp007)
                Me.Invoke(d, New Object() {buffs})
            Else

                ' Strings.Left cuts the title to 14 characters and returns a shorter title whole;
                ' the button's alt attributes carry the same values.
                TextBox5.AppendText("<p>【" & count & "】--------------------------<br />" & Strings.Left(titles, 14) & "<br />" & "<font size=" & Chr(34) & "6" & Chr(34) & ">" & "<span style=" & Chr(34) & "color:#ff0000;" & Chr(34) & ">" & "￥" & prices & "</span>" & "</font>" & "<br />" & "<a href=" & Chr(34) & urls & Chr(34) & "><img src=" & Chr(34) & images & Chr(34) & " alt=" & Chr(34) & prices & Chr(34) & " title=" & Chr(34) & titles & Chr(34) & "></a>" & "<br />" & "<center><input type=" & Chr(34) & "button" & Chr(34) & " value=" & Chr(34) & "クリップする" & Chr(34) & " alt=" & Chr(34) & Strings.Left(titles, 14) & Chr(34) & " alt2=" & Chr(34) & prices & Chr(34) & " alt3=" & Chr(34) & urls & Chr(34) & " alt4=" & Chr(34) & images & Chr(34) & Chr(34) & " ></center>" & "</p>" & vbNewLine & vbNewLine)

                Me.Text = count & "件の楽天商品を取得"
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Stores the text of the first &lt;itemName&gt; of one item in titles; Exit Sub makes the
    ''' While run at most once, and titles stays unchanged when the tag is missing.
    ''' </summary>
    Private Sub アマゾン画像タイトル(ByVal str As String)

        ' The break after each closing tag stops the greedy match at the first </itemName>, so
        ' only one element's text is taken.
        str = Replace(str, "</itemName>", "</itemName>" & vbNewLine)

        Dim reg As New Regex(
    "<itemName>.*</itemName>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(str)
        While mc.Success
            str = Replace(mc.Value, "</itemName>", "")
            str = Replace(str, "<itemName>", "")
            titles = str
            Exit Sub
        End While
    End Sub


    ''' <summary>
    ''' Same pattern for the first &lt;affiliateUrl&gt;, stored in urls.
    ''' </summary>
    Private Sub アマゾン画像アフィリURL(ByVal str As String)

        str = Replace(str, "</affiliateUrl>", "</affiliateUrl>" & vbNewLine)

        Dim reg As New Regex(
    "<affiliateUrl>.*</affiliateUrl>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(str)
        While mc.Success
            str = Replace(mc.Value, "</affiliateUrl>", "")
            str = Replace(str, "<affiliateUrl>", "")
            urls = str

            Exit Sub
        End While
    End Sub

    ''' <summary>
    ''' Same pattern for the first &lt;itemPrice&gt;, stored in prices as text; Regex.Replace acts
    ''' like Replace here because the tag names contain no regex metacharacters.
    ''' </summary>
    Private Sub アマゾン画像価格(ByVal str As String)


        str = Replace(str, "</itemPrice>", "</itemPrice>" & vbNewLine)
        Dim reg As New Regex(
   "<itemPrice>.*</itemPrice>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(str)

        While mc.Success


            str = Regex.Replace(mc.Value, "</itemPrice>", "")
            str = Regex.Replace(str, "<itemPrice>", "")
            prices = str

            Exit Sub


        End While
    End Sub

    ''' <summary>
    ''' Same pattern for the first &lt;mediumImageUrl&gt;, stored in images.
    ''' </summary>
    Private Sub アマゾン画像(ByVal str As String)

        str = Replace(str, "</mediumImageUrl>", "</mediumImageUrl>" & vbNewLine)

        Dim reg As New Regex(
    "<mediumImageUrl>.*</mediumImageUrl>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(str)
        While mc.Success
            str = Regex.Replace(mc.Value, "</mediumImageUrl>", "")
            str = Regex.Replace(str, "<mediumImageUrl>", "")
            images = str

            Exit Sub
        End While

    End Sub




    ''' <summary>
    ''' Queries the アマゾン item search: the parameters come from the selected ユーザー record and
    ''' TextBox1, MakeRequest adds a timestamp and a signature, and the UTF-8 response goes to くわけ.
    ''' Exceptions inside the Try are swallowed so ヤフー still runs.
    ''' </summary>
    Private Sub アマゾン()
        Dim myStruct As ユーザー.MyStruct = ListBox11.SelectedItem
        Dim endpoint As String = "webservices.amazon.co.jp"
        Dim accessKey1 As String = myStruct.ＡＭＡＺＯＮアソシエイトID
        Dim secretKey As String = myStruct.ＡＭＡＺＯＮアクセスキー
        Dim version As String = "2011-08-01"

        ' MakeRequest adds Timestamp to this list and sorts it in place.
        Dim params As New List(Of PairOfPraAndValue)()
        params.Add(New PairOfPraAndValue("Service", "AWSECommerceService"))
        params.Add(New PairOfPraAndValue("AWSAccessKeyId", accessKey1))
        params.Add(New PairOfPraAndValue("Operation", "ItemSearch"))
        params.Add(New PairOfPraAndValue("Keywords", TextBox1.Text))
        params.Add(New PairOfPraAndValue("Version", version))
        params.Add(New PairOfPraAndValue("SearchIndex", "All"))
        params.Add(New PairOfPraAndValue("ResponseGroup", "Large"))
        params.Add(New PairOfPraAndValue("AssociateTag", myStruct.アソシエイトＩＤ))

        If lows <> "" Then

        End If
        If uppers <> "" Then

        End If
        'リクエスト生成
        Try


            Dim requestUrl As String = ""
            requestUrl = MakeRequest(endpoint, secretKey, params)

            Dim webClient As New System.Net.WebClient

            Dim st As System.IO.Stream =
              webClient.OpenRead(requestUrl)

            Dim sr As New System.IO.StreamReader(st, System.Text.Encoding.GetEncoding("UTF-8"))
            Dim www As String = sr.ReadToEnd
            st.Close()
            webClient.Dispose()
            くわけ(www)

        Catch ex As Exception

        End Try
    End Sub


    ''楽天に近づける。
    Private Sub くわけ(ByVal str As String)
        ' Items are split onto separate lines as in 楽天くわけ.
        str = Replace(str, "</Item>", "</Item>" & vbNewLine)

        Dim reg As New Regex(
    "<Item>.*</Item>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(str)
        While mc.Success


            titles = ""
            prices = ""
            urls = ""
            images = ""
            タイトル(mc.Value)

            価格(mc.Value)

            画像(mc.Value)
            アフィリURL(mc.Value)


            ' InStr returns a 1-based position, so any non-zero result means the title contains
            ' the exclusion word; the item is skipped and count is not advanced.
            If not_names <> "" Then


                If InStr(titles, not_names) Then
                Else

                    Dim arecv As New RecvDispDelegate00723(AddressOf RecvDisp00723)
                    arecv.Invoke("")

                End If

            Else
                ' Unlike the other shops, count here advances inside RecvDisp00723 when the row is
                ' added.
                Dim arecv As New RecvDispDelegate00723(AddressOf RecvDisp00723)
                arecv.Invoke("")
            End If

            ' The grid is re-sorted after every row, so row 0 holds the lowest price so far in
            ' ascending mode and row 9 the tenth highest in descending mode; with fewer than ten
            ' rows Item throws, and that is ignored.
            If sorts = enmSort.ASC Then
                Me.Invoke(Sub() TextBox10.Text = "￥" & DataGridView1.Item(0, 0).Value)
            ElseIf sorts = enmSort.DESC Then
                Try
                    Me.Invoke(Sub() TextBox10.Text = "￥" & DataGridView1.Item(0, 9).Value)
                Catch ex As Exception
                End Try

            End If


            ' count reaches 11 after the eleventh added row, so up to eleven rows are collected.
            If count = 11 Then
                '止めたいループの箇所で
                Exit While
            End If

            mc = mc.NextMatch()


        End While


        ' After the loop the whole sorted grid is written to TextBox6 by RecvDisp0072.
        Dim crecv As New RecvDispDelegate0072(AddressOf RecvDisp0072)
        crecv.Invoke("")
    End Sub
    ''' <summary>
    ''' Stores the first &lt;Title&gt; of an item in titles, with the same pattern as アマゾン画像タイトル.
    ''' </summary>
    Private Sub タイトル(ByVal str As String)

        str = Replace(str, "</Title>", "</Title>" & vbNewLine)

        Dim reg As New Regex(
    "<Title>.*</Title>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(str)
        While mc.Success
            str = Replace(mc.Value, "</Title>", "")
            str = Replace(str, "<Title>", "")
            titles = str
            Exit Sub
        End While
    End Sub
    ''' <summary>
    ''' Stores the first &lt;DetailPageURL&gt; of an item in urls.
    ''' </summary>
    Private Sub アフィリURL(ByVal str As String)

        str = Replace(str, "</DetailPageURL>", "</DetailPageURL>" & vbNewLine)

        Dim reg As New Regex(
    "<DetailPageURL>.*</DetailPageURL>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(str)
        While mc.Success
            str = Replace(mc.Value, "</DetailPageURL>", "")
            str = Replace(str, "<DetailPageURL>", "")
            urls = str


            Exit Sub
        End While
    End Sub

    ''' <summary>
    ''' Sets prices from the first &lt;Amount&gt; inside the item's &lt;Price&gt; text, falling back
    ''' to &lt;LowestNewPrice&gt; when that amount is "0". Example:
    ''' "&lt;Price&gt;&lt;Amount&gt;1980&lt;/Amount&gt;…" gives the match
    ''' &lt;Amount&gt;1980&lt;/Amount&gt;; cutting from the first "&lt;/Amount" leaves
    ''' &lt;Amount&gt;1980, and removing everything through the last &gt; leaves 1980.
    ''' </summary>
    Private Sub 価格(ByVal str As String)

        Dim origin As String = str
        ' On each line containing the tags, the text before the last <Price> and after the first
        ' </Price> is dropped; lines without them stay unchanged.
        origin = Regex.Replace(origin, ".*<Price>", "<Price>")
        origin = Regex.Replace(origin, "</Price>.*", "</Price>")
        Dim reg As New Regex(
    "<Amount>.*</Amount>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(origin)
        While mc.Success

            Dim regs As String = Regex.Replace(mc.Value, "</Amount.*", "")
            regs = Regex.Replace(regs, ".*>", "")
            prices = regs
            Exit While
        End While

        ' The fallback runs only for an amount of exactly "0"; when no <Amount> was found prices
        ' stays empty.
        If prices = "0" Then
            origin = Replace(str, "</LowestNewPrice>", "</LowestNewPrice>" & vbNewLine)
            Dim reg0 As New Regex(
    "<LowestNewPrice>.*</LowestNewPrice>", RegexOptions.IgnoreCase)
            Dim mc0 As Match = reg0.Match(origin)
            While mc0.Success

                ' Same trimming as above: the text from the first </Amount onwards is cut and
                ' everything through the last > removed, leaving the number.
                origin = Regex.Replace(mc0.Value, "</Amount.*", "")
                origin = Regex.Replace(origin, ".*>", "")
                prices = origin
                Exit Sub
            End While
        End If


    End Sub


    ''' <summary>
    ''' Stores the URL inside the first &lt;MediumImage&gt; of an item in images. Example:
    ''' &lt;MediumImage&gt;&lt;URL&gt;a.jpg&lt;/URL&gt;… is cut at the first &lt;/URL to
    ''' &lt;MediumImage&gt;&lt;URL&gt;a.jpg, and removing everything through the last &gt; leaves
    ''' a.jpg.
    ''' </summary>
    Private Sub 画像(ByVal str As String)

        ' The break after </LargeImage> ends the line there, which limits how far along the line
        ' the greedy <MediumImage> match can reach.
        str = Replace(str, "</LargeImage>", "</LargeImage>" & vbNewLine)

        Dim reg As New Regex(
    "<MediumImage>.*</MediumImage>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(str)
        While mc.Success

            Dim regs As String = Regex.Replace(mc.Value, "</URL.*", "")
            regs = Regex.Replace(regs, ".*>", "")
            images = regs
            Exit Sub
        End While

    End Sub

    Delegate Sub RecvDispDelegate00723(ByVal buffs As String)


    ''' <summary>
    ''' Adds the current item as a grid row, re-sorts by price and then advances count. The column
    ''' order prices, titles, images, urls is the order RecvDisp0072 reads back as columns 0 to 3.
    ''' </summary>
    Private Sub RecvDisp00723(ByVal buffs As String)


        Try


            If (Me.TextBox8.InvokeRequired) Then

                Dim d As RecvDispDelegate007
                ' RecvDispDelegate007 has the same String signature, so it can wrap this method
                ' for the cross-thread call.
                d = New RecvDispDelegate007(AddressOf RecvDisp00723)
                Me.Invoke(d, New Object() {buffs})
            Else

                Dim results(3) As String

                results(0) = prices
                results(1) = titles
                results(2) = images
                results(3) = urls

                'リストボックスに要素追加
                DataGridView1.Rows.Add(results)

                ' Sorting column 0 goes through DataGridView1_SortCompare, which compares the
                ' prices as integers.
                If sorts = enmSort.ASC Then
                    DataGridView1.Sort(DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)

                ElseIf sorts = enmSort.DESC Then
                    DataGridView1.Sort(DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Descending)



                End If


                count += 1
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The member values 0 and 1 match ComboBox1's item indexes and are compared with sorts.
    ''' </summary>
    Private Enum enmSort
        ASC
        DESC
    End Enum


    ''' <summary>
    ''' Orders the price column by number instead of as text. Example: as text "1200" comes before
    ''' "980", but 980 - 1200 = -220 puts 980 first; other columns keep the default comparison.
    ''' </summary>
    Private Sub DataGridView1_SortCompare(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles DataGridView1.SortCompare

        If e.Column.Index = 0 Then
            e.SortResult = CInt(e.CellValue1) - CInt(e.CellValue2)

            e.Handled = True
        End If
    End Sub


    Delegate Sub RecvDispDelegate0072(ByVal buffs As String)


    ''' <summary>
    ''' Writes the sorted grid to TextBox6 as HTML blocks, reusing count as the row index so the
    ''' title ends showing the number of rows written.
    ''' </summary>
    Private Sub RecvDisp0072(ByVal buffs As String)
        Try


            If (Me.TextBox8.InvokeRequired) Then

                Dim d As RecvDispDelegate007
                d = New RecvDispDelegate007(AddressOf RecvDisp0072)
                Me.Invoke(d, New Object() {buffs})
            Else


                count = 0


                Dim items As Integer

                items = DataGridView1.Rows.Count

                Do While (True)
                    ' Rows 0 to Rows.Count - 2 are written and the last row is left out. Example:
                    ' with 11 rows, rows 0 to 9 are written and the loop stops when count reaches
                    ' 10.
                    If count = items - 1 Then
                        Exit Do
                    End If


                    TextBox6.AppendText("<p>【" & count + 1 & "】--------------------------<br />" & Strings.Left(DataGridView1.Item(1, count).Value, 14) & "<br />" & "<font size=" & Chr(34) & "6" & Chr(34) & ">" & "<span style=" & Chr(34) & "color:#ff0000;" & Chr(34) & ">" & "￥" & DataGridView1.Item(0, count).Value & "</span>" & "</font>" & "<br />" & "<a href=" & Chr(34) & DataGridView1.Item(3, count).Value & Chr(34) & "><img src=" & Chr(34) & DataGridView1.Item(2, count).Value & Chr(34) & " alt=" & Chr(34) & DataGridView1.Item(1, count).Value & Chr(34) & "></a>" & "<br />" & "<center><input type=" & Chr(34) & "button" & Chr(34) & " value=" & Chr(34) & "クリップする" & Chr(34) & " alt=" & Chr(34) & Strings.Left(DataGridView1.Item(1, count).Value, 14) & Chr(34) & " alt2=" & Chr(34) & DataGridView1.Item(0, count).Value & Chr(34) & " alt3=" & Chr(34) & DataGridView1.Item(3, count).Value & Chr(34) & " alt4=" & Chr(34) & DataGridView1.Item(2, count).Value & Chr(34) & Chr(34) & " ></center>" & "</p>" & vbNewLine & vbNewLine)
                    count += 1
                    Me.Text = count & "件のアマゾン商品を取得"
                Loop
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Queries the ヤフー item search for up to 50 hits with the keyword, price bounds and sort order,
    ''' and passes the UTF-8 response to ヤフーくわけ. It runs only when the selected record has a
    ''' 楽天デベロッパーID, and exceptions are swallowed.
    ''' </summary>
    Private Sub ヤフー()
        Dim myStruct As ユーザー.MyStruct = ListBox11.SelectedItem
        Try
            If myStruct.楽天デベロッパーID = Nothing Then

                Exit Sub
            Else
            End If

            Dim uri As String
            uri = "http://shopping.yahooapis.jp/ShoppingWebService/V1/itemSearch"
            uri += "?appid=" & myStruct.ヤフーアプリケーションID
            uri += "&affiliate_type=yid"
            uri += "&affiliate_id=" & myStruct.ヤフーアフィリエイトID


            uri += "&query=" & HttpUtility.UrlEncode(TextBox1.Text) & "&hits=50"
            If sorts = enmSort.ASC Then

                ' As in 楽天, %2b sorts by price ascending and %2d descending.
                uri += "&sort=%2bprice"
            ElseIf sorts = enmSort.DESC Then
                uri += "&sort=%2dprice"
            End If
            If lows <> "" Then
                uri += "&price_from=" & lows

            End If
            If uppers <> "" Then
                uri += "&price_to=" & uppers

            End If
            ' Uri を使って Web サイトにアクセスする
            Dim webClient As New System.Net.WebClient
            Dim st As System.IO.Stream =
              webClient.OpenRead(uri)
            Dim sr As New System.IO.StreamReader(st, System.Text.Encoding.GetEncoding("UTF-8"))
            Dim www As String = sr.ReadToEnd
            st.Close()
            webClient.Dispose()
            ヤフーくわけ(www)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Walks the hits like 楽天くわけ, skipping any whose title contains the exclusion word without
    ''' numbering it, and appends the rest to TextBox7. TextBox11 gets the first price in ascending
    ''' mode or the eleventh in descending mode, and the loop stops after eleven shown items.
    ''' </summary>
    Private Sub ヤフーくわけ(ByVal str As String)
        str = Replace(str, "</Hit>", "</Hit>" & vbNewLine)

        ' The opening tag is matched as "<hit" without ">" so attributes on it still match, and
        ' IgnoreCase lets the lower-case pattern find Hit.
        Dim reg As New Regex(
    "<hit.*</hit>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(str)
        While mc.Success


            titles = ""
            prices = ""
            urls = ""
            images = ""


            ヤフータイトル(mc.Value)
            ヤフー価格(mc.Value)
            ヤフー画像(mc.Value)
            ヤフーアフィリURL(mc.Value)

            If not_names = "" Then
                count += 1
                Dim crecv As New RecvDispDelegate00724(AddressOf RecvDisp00724)
                crecv.Invoke("")

            ElseIf InStr(titles, not_names) Then
                ' A skipped hit must still advance the match before Continue, otherwise the loop
                ' would examine the same hit again.
                mc = mc.NextMatch()
                Continue While
            Else
                count += 1
                Dim crecv As New RecvDispDelegate00724(AddressOf RecvDisp00724)
                crecv.Invoke("")
            End If
            If sorts = enmSort.ASC Then

                If count = 1 Then
                    Me.Invoke(Sub() TextBox11.Text = "￥" & prices)
                End If
            ElseIf sorts = enmSort.DESC Then
                If count = 11 Then
                    Me.Invoke(Sub() TextBox11.Text = "￥" & prices)
                End If
            End If


            If count = 11 Then
                '止めたいループの箇所で
                Exit Sub
            End If


            mc = mc.NextMatch()
        End While

    End Sub

    ''' <summary>
    ''' Stores the first &lt;Name&gt; of a hit in titles.
    ''' </summary>
    Private Sub ヤフータイトル(ByVal str As String)

        str = Replace(str, "</Name>", "</Name>" & vbNewLine)

        Dim reg As New Regex(
    "<Name>.*</Name>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(str)
        While mc.Success
            str = Replace(mc.Value, "</Name>", "")
            str = Replace(str, "<Name>", "")
            titles = str
            Exit Sub
        End While
    End Sub
    ''' <summary>
    ''' Stores the first &lt;Url&gt; of a hit in urls; the break after &lt;/Availability&gt; limits
    ''' the line the greedy match can use.
    ''' </summary>
    Private Sub ヤフーアフィリURL(ByVal str As String)

        str = Replace(str, "</Availability>", "</Availability>" & vbNewLine)

        Dim reg As New Regex(
    "<Url>.*</Url>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(str)
        While mc.Success
            str = Replace(mc.Value, "</Url>", "")
            str = Replace(str, "<Url>", "")
            urls = str

            Exit Sub
        End While
    End Sub

    ''' <summary>
    ''' Takes the first price element, which may carry attributes. Example: &lt;Price
    ''' a="b"&gt;1980&lt;/Price&gt; loses &lt;/Price&gt;, then "&lt;Price.*&gt;" removes the opening
    ''' tag, leaving 1980.
    ''' </summary>
    Private Sub ヤフー価格(ByVal str As String)



        str = Replace(str, "</Price>", "</Price>" & vbNewLine)
        Dim reg As New Regex(
   "<Price.*</Price>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(str)

        While mc.Success


            str = Regex.Replace(mc.Value, "</Price>", "")
            str = Regex.Replace(str, "<Price.*>", "")
            prices = str

            Exit Sub


        End While

    End Sub

    ''' <summary>
    ''' Stores the first &lt;Medium&gt; of a hit in images.
    ''' </summary>
    Private Sub ヤフー画像(ByVal str As String)

        str = Replace(str, "</Medium>", "</Medium>" & vbNewLine)

        Dim reg As New Regex(
    "<Medium>.*</Medium>", RegexOptions.IgnoreCase)
        Dim mc As Match = reg.Match(str)
        While mc.Success
            str = Regex.Replace(mc.Value, "</Medium>", "")
            str = Regex.Replace(str, "<Medium>", "")
            images = str

            Exit Sub
        End While
    End Sub

    Delegate Sub RecvDispDelegate00724(ByVal buffs As String)

    ''' <summary>
    ''' Appends the current hit to TextBox7 as HTML and shows the running count, moving to the UI
    ''' thread the same way RecvDisp007 does.
    ''' </summary>
    Private Sub RecvDisp00724(ByVal buffs As String)
        Try


            If (Me.TextBox8.InvokeRequired) Then

                Dim d As RecvDispDelegate007
                d = New RecvDispDelegate007(AddressOf RecvDisp00724)
                Me.Invoke(d, New Object() {buffs})
            Else
                TextBox7.AppendText("<p>【" & count & "】--------------------------<br />" & Strings.Left(titles, 14) & "<br />" & "<font size=" & Chr(34) & "6" & Chr(34) & ">" & "<span style=" & Chr(34) & "color:#ff0000;" & Chr(34) & ">" & "￥" & prices & "</span>" & "</font>" & "<br />" & "<a href=" & Chr(34) & urls & Chr(34) & "><img src=" & Chr(34) & images & Chr(34) & " alt=" & Chr(34) & titles & Chr(34) & "></a>" & "<br />" & "<center><input type=" & Chr(34) & "button" & Chr(34) & " value=" & Chr(34) & "クリップする" & Chr(34) & " alt=" & Chr(34) & Strings.Left(titles, 14) & Chr(34) & " alt2=" & Chr(34) & prices & Chr(34) & " alt3=" & Chr(34) & urls & Chr(34) & " alt4=" & Chr(34) & images & Chr(34) & Chr(34) & " ></center>" & "</p>" & vbNewLine & vbNewLine)
                Me.Text = count & "件のヤフー商品を取得"
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after all three searches: it re-enables the inputs, restores the
    ''' title, then reports an escaped exception or a cancellation, or otherwise opens 検索結果画面
    ''' modally.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        GroupBox1.Enabled = True
        Me.Text = "最安値チェッカー " & ver

        ' Each shop swallows the errors inside its own Try, so e.Error is set only by exceptions
        ' raised outside those blocks.
        If e.Error IsNot Nothing Then

            MessageBox.Show("例外が発生しました")

        ElseIf e.Cancelled Then

            MessageBox.Show("キャンセルされました")

        Else
            Dim frmDialog As New 検索結果画面
            frmDialog.ShowDialog(Me)
            frmDialog.Dispose()


        End If

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Opens the link saved in the double-clicked history entry with the shell's default handler.
    ''' </summary>
    Private Sub ListBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick


        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        Dim rtMyStruct As 検索結果画面.履歴保存 = ListBox1.SelectedItem
        System.Diagnostics.Process.Start(rtMyStruct.リンク)


    End Sub

    ''' <summary>
    ''' Deletes the selected history entry after confirmation and rewrites crip.xml from the
    ''' remaining entries, or deletes the file when the list becomes empty.
    ''' </summary>
    Private Sub 削除するToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除するToolStripMenuItem.Click
        If ListBox1.Items.Count = 0 Then
        Else

            If ListBox1.Text = "" Then
                Exit Sub
            End If
            Dim rtMyStruct As 検索結果画面.履歴保存 = ListBox1.SelectedItem
            ' The greedy ".*】" strips everything through the last 】, so 【3】ABC becomes ABC and is
            ' shown as 【ABC】.
            If MessageBox.Show("【" & Regex.Replace(rtMyStruct.タイトル, ".*】", "") & "】を削除しますか？。", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                '１行削除
                ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)


                If ListBox1.Items.Count = 0 Then
                    Try
                        File.Delete(TextBox8.Text & "\crip.xml")
                    Catch ex As Exception

                    End Try
                Else


                    Dim strPath As String _
     = Path.Combine(TextBox8.Text, "crip.xml")
                    ' FileMode.Create truncates the existing file, so no old entries remain after
                    ' the shorter list is written.
                    Dim fs As New FileStream(strPath, FileMode.Create, FileAccess.Write)

                    Dim elize As New XmlSerializer(GetType(検索結果画面.履歴保存()))


                    ' The array starts with one slot and co at 0; each item resizes it to co + 1
                    ' slots and fills index co. Example: three items give slots 0, 1 and 2, length
                    ' 3.
                    Dim xml() As 検索結果画面.履歴保存 = New 検索結果画面.履歴保存(0) {}


                    Dim co As Integer = xml.Length - 1

                    For Each itm As 検索結果画面.履歴保存 In ListBox1.Items
                        '配列の要素数を１増やす
                        ReDim Preserve xml(co)
                        '追加できるようにする。


                        xml(co) = itm

                        co += 1

                    Next

                    '出力時
                    elize.Serialize(fs, xml)
                    fs.Close()
                End If


            End If
        End If

    End Sub

    ''' <summary>
    ''' Each property only reads and writes its own private field with no checks; 値段 is the only
    ''' numeric member.
    ''' </summary>
    Public Structure MyStruct2
        ''Title
        Private _title As String
        ''URL
        Private _memberA As String
        ''説明
        Private _memberB As String
        ''画像説明
        Private _memberC As String
        ''値段
        Private _memberD As Integer
        ''ショップ名
        Private _memberE As String
        ''ジャンル
        Private _memberF As String
        ''施設情報ページアフィリエイトURL
        Private _memberG As String
        ''宿泊予約センター電話番号
        Private _memberH As String
        ''アクセス・マップ情報
        Private _memberI As String
        Public Property タイトル() As String
            Get
                Return _title
            End Get
            Set(ByVal value As String)
                _title = value
            End Set
        End Property
        Public Property URL() As String
            Get
                Return Me._memberA
            End Get
            Set(ByVal value As String)
                Me._memberA = value
            End Set
        End Property
        Public Property 説明() As String
            Get
                Return Me._memberB
            End Get
            Set(ByVal value As String)
                Me._memberB = value
            End Set
        End Property
        Public Property 画像() As String
            Get
                Return Me._memberC
            End Get
            Set(ByVal value As String)
                Me._memberC = value
            End Set
        End Property
        Public Property 値段() As Integer
            Get
                Return Me._memberD
            End Get
            Set(ByVal value As Integer)
                Me._memberD = value
            End Set
        End Property
        Public Property ショップ名() As String
            Get
                Return Me._memberE
            End Get
            Set(ByVal value As String)
                Me._memberE = value
            End Set
        End Property
        Public Property ジャンル() As String
            Get
                Return Me._memberF
            End Get
            Set(ByVal value As String)
                Me._memberF = value
            End Set
        End Property
        Public Property 施設情報ページアフィリエイトURL() As String
            Get
                Return Me._memberG
            End Get
            Set(ByVal value As String)
                Me._memberG = value
            End Set
        End Property
        Public Property 宿泊予約センター電話番号() As String
            Get
                Return Me._memberH
            End Get
            Set(ByVal value As String)
                Me._memberH = value
            End Set
        End Property
        Public Property アクセス() As String
            Get
                Return Me._memberI
            End Get
            Set(ByVal value As String)
                Me._memberI = value
            End Set
        End Property
        ''' <summary>
        ''' The Integer 値段 is converted to text implicitly, so a list showing this structure
        ''' displays the price, e.g. 1980 as "1980".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _memberD
        End Function
    End Structure

    ''' <summary>
    ''' One query parameter for MakeRequest; Name is the sort key, and both parts are escaped there.
    ''' </summary>
    Public Class PairOfPraAndValue
        Public Name As String
        Public Value As String
        Public Sub New(ByVal name As String, ByVal value As String)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

    ''署名付きのリクエストURLを作る
    Private Function MakeRequest(ByVal endpoint As String, ByVal secretKey As String, ByVal params As List(Of PairOfPraAndValue)) As String
        ' Builds the signed request: a UTC timestamp is added to the caller's list, the list is
        ' sorted by ordinal name and escaped into a query string, and HMAC-SHA256 with secretKey
        ' signs GET, the host, the path and that query; the Base64 signature is escaped and
        ' appended.
        params.Add(New PairOfPraAndValue("Timestamp", DateTime.UtcNow.ToString("yyyy-MM-dd\THH:mm:ss\Z")))
        ' Ordinal comparison orders by character code, so upper case sorts before lower case:
        ' AWSAccessKeyId comes before AssociateTag because W precedes s.
        params.Sort(Function(a, b) String.CompareOrdinal(a.Name, b.Name))
        Dim query As New StringBuilder
        For Each pair As PairOfPraAndValue In params
            If query.Length > 0 Then query.Append("&")
            ' Uri.EscapeDataString escapes every character outside the unreserved set, a space
            ' becoming %20, for example.
            query.Append(Uri.EscapeDataString(pair.Name) & "=" & Uri.EscapeDataString(pair.Value))
        Next
        Dim hmac As New System.Security.Cryptography.HMACSHA256(Encoding.UTF8.GetBytes(secretKey))
        ' The signed text and the returned URL use the same query string; any difference between
        ' them makes the signature not match the request.
        Dim sign As Byte() = hmac.ComputeHash(Encoding.UTF8.GetBytes("GET" & vbLf & endpoint & vbLf & "/onca/xml" & vbLf & query.ToString()))
        ' A Base64 signature can contain +, / and =, so it is escaped to survive inside the URL.
        Return "http://" & endpoint & "/onca/xml?" & query.ToString() & "&Signature=" & Uri.EscapeDataString(Convert.ToBase64String(sign))
    End Function

    ''' <summary>
    ''' titles, prices, urls and images are untyped fields shared between the parsers on the worker
    ''' thread and the display methods on the UI thread; each parser clears them for every item and
    ''' the extractors fill them.
    ''' </summary>
    Private titles


    Private prices

    Private urls
    Private images

    ''' <summary>
    ''' count numbers the items of the current shop; 楽天 and ヤフー advance it in their parsers, アマゾン in
    ''' RecvDisp00723, and RecvDisp0072 reuses it as a row index.
    ''' </summary>
    Private count As Integer

End Class
