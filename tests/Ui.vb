Imports System.IO
Imports System.Threading
Imports System.Xml.Serialization

''' <summary>
''' What the tests share: a fresh folder for each, the program's own files written there, a UI
''' thread that owns the forms, and answers to the message boxes the program shows.
''' </summary>
Public Module Ui

    Private ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly timers As New List(Of Windows.Forms.Timer)
    Private uiThread As Thread

    ''' <summary>
    ''' Runs body on the one UI thread of the tests (Mono posts the events of every background worker
    ''' to the first thread that made a window), rethrows its failure, then closes what it left open.
    ''' </summary>
    Public Sub Run(ByVal body As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(Sub()
                                      SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                                      For Each item As Action In work.GetConsumingEnumerable()
                                          item()
                                      Next
                                  End Sub) With {.IsBackground = True}
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim finished As New ManualResetEventSlim
        work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         timers.ForEach(Sub(t) t.Dispose())
                         timers.Clear()
                         For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                             f.Dispose()
                         Next
                         ' takes the quit message that Application.Exit leaves, so that the next test's dialogs stay open
                         Application.DoEvents()
                         finished.Set()
                     End Try
                 End Sub)
        If Not finished.Wait(TimeSpan.FromSeconds(90)) Then Throw New TimeoutException("the UI thread did not finish in 90s")
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
    End Sub

    ''' <summary>A new empty folder, made the current directory: Form1 takes it as its folder.</summary>
    Public Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "lowprice_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Directory.SetCurrentDirectory(folder)
        Return folder
    End Function

    Public Function Account(ByVal rakutenDeveloper As String, ByVal yahooApp As String, ByVal amazonKey As String, ByVal amazonSecret As String) As ユーザー.MyStruct
        Dim a As New ユーザー.MyStruct
        a.ヤフーアフィリエイトID = "yahoo-affiliate"
        a.ヤフーアプリケーションID = yahooApp
        a.楽天アフィリエイトID = "rakuten-affiliate"
        a.楽天デベロッパーID = rakutenDeveloper
        a.ＡＭＡＺＯＮアソシエイトID = amazonKey
        a.ＡＭＡＺＯＮアクセスキー = amazonSecret
        a.アソシエイトＩＤ = "tag-22"
        Return a
    End Function

    ''' <summary>Writes user.xml as the program's XmlSerializer does, in plain XML.</summary>
    Public Sub WriteUser(ByVal file As String, ByVal a As ユーザー.MyStruct)
        Using fs As New FileStream(file, FileMode.Create)
            Dim ser As New XmlSerializer(GetType(ユーザー.MyStruct()))
            ser.Serialize(fs, New ユーザー.MyStruct() {a})
        End Using
    End Sub

    Public Sub WriteClips(ByVal folder As String, ParamArray clips As 検索結果画面.履歴保存())
        Using fs As New FileStream(Path.Combine(folder, "crip.xml"), FileMode.Create)
            Call New XmlSerializer(GetType(検索結果画面.履歴保存())).Serialize(fs, clips)
        End Using
    End Sub

    Public Function ReadClips(ByVal file As String) As 検索結果画面.履歴保存()
        Using fs As New FileStream(file, FileMode.Open)
            Return CType(New XmlSerializer(GetType(検索結果画面.履歴保存())).Deserialize(fs), 検索結果画面.履歴保存())
        End Using
    End Function

    ''' <summary>
    ''' From now on, each form that opens with this caption (a message box or a dialog) gets
    ''' answer called on it, from a timer of this thread; the captions seen are added to seen.
    ''' </summary>
    Public Function Answer(ByVal seen As List(Of String), ByVal answers As Dictionary(Of String, Action(Of Form))) As Windows.Forms.Timer
        Dim timer As New Windows.Forms.Timer With {.Interval = 100}
        timers.Add(timer)
        Dim done As New HashSet(Of Form)
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If done.Contains(f) OrElse Not f.Visible Then Continue For
                                       For Each pair In answers
                                           If f.Text = pair.Key OrElse f.GetType().Name = pair.Key Then
                                               done.Add(f)
                                               seen.Add(pair.Key)
                                               pair.Value.Invoke(f)
                                               Exit For
                                           End If
                                       Next
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>Answers a file dialog as a user does: types the path into "File name:" and clicks Open.</summary>
    Public Sub ChooseFile(ByVal dialog As Form, ByVal file As String)
        Dim label As Control = dialog.Controls.OfType(Of Label).First(Function(l) l.Text = "File name:")
        dialog.Controls.OfType(Of ComboBox).OrderBy(Function(c) Math.Abs(c.Top - label.Top)).First().Text = file
        dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
    End Sub

    ''' <summary>Pumps this thread's messages until done is true, or fails after the time given.</summary>
    Public Sub WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 30)
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not done()
            If DateTime.Now > limit Then Throw New TimeoutException("waited " & seconds & "s")
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub
End Module
