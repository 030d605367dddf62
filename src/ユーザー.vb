Imports System.Xml.Serialization
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
''' <summary>
''' Windows form for entering and saving one set of account IDs and keys; the records are kept in
''' user.xml, in the folder named by the owner form's TextBox8, as Base64 text of
''' TripleDES-encrypted XML.
''' </summary>
Public Class ユーザー
    ''' <summary>
    ''' The parameterless UTF8Encoding constructor emits no byte order mark, so files written with
    ''' it start directly with the Base64 or XML text.
    ''' </summary>
    Private UTF8noBOM As New UTF8Encoding()
    ''' <summary>
    ''' Encodes the text as UTF-16 bytes, encrypts them with TripleDES and returns the ciphertext as
    ''' Base64. Worked example: 10 characters become 20 bytes, padding raises that to 24 (three
    ''' 8-byte blocks), and Base64 turns 24 bytes into 32 characters.
    ''' </summary>
    Function TextToCryp(ByVal plainText As String) As String
        ' 共通鍵
        Dim key As Byte() = _
            Encoding.ASCII.GetBytes("YOUR_16CHAR_KEY_")
        ' TripleDES has an 8-byte block, so the IV must be 8 bytes; the key must be 16 or 24
        ' bytes, or setting it throws.
        Dim iv As Byte() = _
         Encoding.ASCII.GetBytes("YOUR_IV_")
        '呼び出し元に返す変数
        Dim dataBuff As Byte()

        ' TripleDESクラスのインスタンスを作成
        Dim des As New TripleDESCryptoServiceProvider


        ' 共通鍵設定
        des.Key = key
        ' CrypToText sets the same key and IV bytes, so it can only decode text produced here with
        ' these values.
        des.IV = iv


        '暗号化変換子取得
        Dim cryptArray = _
         des.CreateEncryptor()


        ' 暗号化するためのMemoryStream
        Using msEncrypt = _
        New System.IO.MemoryStream()


            ' ストリームを暗号変換用に初期化
            Using csEncrypt = New System.Security.Cryptography.CryptoStream(msEncrypt, _
                cryptArray, _
                System.Security.Cryptography.CryptoStreamMode.Write)

                ' The plain text is written through the CryptoStream into msEncrypt, so the
                ' ciphertext collects in the memory stream.
                Try
                    'CryptoStreamで変換するため、一旦byte配列化
                    Dim toEncrypt As Byte() = _
                           System.Text.Encoding.Unicode.GetBytes(plainText)


                    'CryptoStreamの暗号化を実行 '書き込む
                    csEncrypt.Write(toEncrypt, 0, toEncrypt.Length)
                    ' FlushFinalBlock pads and encrypts the last partial block; without it the
                    ' final bytes would be missing from ToArray and decryption would fail.
                    csEncrypt.FlushFinalBlock()


                    '呼び出し元へ返す
                    dataBuff = msEncrypt.ToArray()
                Catch ex As Exception
                    ' Rethrows unchanged, so any failure reaches the caller and dataBuff is never
                    ' read unassigned.
                    Throw
                Finally
                    csEncrypt.Close()
                    msEncrypt.Close()
                End Try
            End Using
        End Using

        'ToBase64Stringでstringに変換
        TextToCryp = Convert.ToBase64String(dataBuff)


    End Function
    ''' <summary>
    ''' Reverses TextToCryp: Base64-decodes, decrypts with the same key and IV, and reads the bytes
    ''' as UTF-16. Input that is not Base64 throws FormatException; ciphertext from another key or a
    ''' damaged file usually throws CryptographicException on the padding check.
    ''' </summary>
    Function CrypToText(ByVal crypText As String) As String

        Try
            Dim resBuff As Byte()

            'キー設定 
            Dim keyBuff As Byte() = _
              Encoding.ASCII.GetBytes("YOUR_16CHAR_KEY_")
            Dim ivBuff As Byte() = _
             Encoding.ASCII.GetBytes("YOUR_IV_")


            '暗号化された文字列はStringのままでは保存されないため文字列をbyte[]にデコード
            Dim crypt As Byte() = _
             Convert.FromBase64String(crypText)


            ' TripleDESクラスのインスタンスを作成
            Dim des = _
             New System.Security.Cryptography.TripleDESCryptoServiceProvider()

            ' 共通鍵設定
            des.Key = keyBuff
            des.IV = ivBuff


            '復号化変換子取得
            Dim cryptArray As System.Security.Cryptography.ICryptoTransform
            ' The decryptor is used with CryptoStreamMode.Write, so ciphertext written in comes
            ' out as plain bytes in msEncrypt.
            cryptArray = des.CreateDecryptor()

            '暗号化を解くためのMemoryStream 
            Using msEncrypt = _
             New System.IO.MemoryStream()



                'ストリームを暗号変換用に初期化 
                'CryptoStreamからmsEncryptにcryptArray変換 
                Using decsEncrypt = _
                 New System.Security.Cryptography.CryptoStream(msEncrypt, _
                 cryptArray, _
                 System.Security.Cryptography.CryptoStreamMode.Write)
                    Try
                        'CryptoStreamから暗号解読実行書き込み 
                        decsEncrypt.Write(crypt, 0, crypt.Length)
                        ' The final block is decrypted and its padding removed here; this is where
                        ' bad ciphertext is detected.
                        decsEncrypt.FlushFinalBlock()


                        '呼び出し元へ返す 
                        resBuff = msEncrypt.ToArray()
                    Catch ex As Exception
                        '復号化過程で例外発生 
                        Throw
                    Finally
                        decsEncrypt.Close()
                        msEncrypt.Close()
                    End Try
                End Using
            End Using
            ' Must use the same Unicode (UTF-16) encoding as TextToCryp, or the text comes back
            ' garbled.
            CrypToText = System.Text.Encoding.Unicode.GetString(resBuff)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Searches only the form's direct child controls and returns the first MdiClient found, or
    ''' Nothing when there is none.
    ''' </summary>
    Public Shared Function GetMdiClient(ByVal f As Form) _
        As MdiClient
        For Each c As Control In f.Controls
            ' MdiClientかどうかテスト
            If TypeOf c Is MdiClient Then
                ' キャストして返す
                Return DirectCast(c, MdiClient)
            End If
        Next
        ' 見つからなかった
        Return Nothing
    End Function
    ''' <summary>
    ''' Fills the text boxes from user.xml. The file is decrypted, written back as plain XML so
    ''' XmlSerializer can read it from disk, deserialized, then read again and re-encrypted. Any
    ''' failure, including a missing file or an owner that is not Form1, shows the error box
    ''' instead.
    ''' </summary>
    Private Sub ユーザー_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Owner must be a Form1; otherwise the cast throws and the Catch below reports it.
            Dim Parent As String = DirectCast(Owner, lowprice_checker.Form1).TextBox8.Text
            Dim filepath As String = Parent & "\user.xml"

            Dim sr As New System.IO.StreamReader( _
        filepath, UTF8noBOM)
            Dim abc As String = sr.ReadToEnd()
            sr.Close()

            Dim xml As String = CrypToText(abc)
            ' From here until the rewrite below, user.xml holds plain XML; if a step in between
            ' throws, the file stays unencrypted.
            Dim sw As New System.IO.StreamWriter(filepath, False, UTF8noBOM)
            sw.Write(xml)
            sw.Close()
            If System.IO.File.Exists(filepath) Then
                Dim bkupData() As MyStruct
                Using fs As New IO.FileStream(filepath, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim ser1 As New XmlSerializer(GetType(MyStruct()))
                    bkupData = CType(ser1.Deserialize(fs), MyStruct())
                End Using
                ' Each record overwrites the same text boxes, so after the loop they show the last
                ' record in the file.
                For Each data As MyStruct In bkupData
                    TextBox1.Text = data.ヤフーアフィリエイトID
                    TextBox2.Text = data.ヤフーアプリケーションID
                    TextBox3.Text = data.楽天アフィリエイトID
                    TextBox4.Text = data.楽天デベロッパーID
                    TextBox5.Text = data.ＡＭＡＺＯＮアソシエイトID
                    TextBox6.Text = data.ＡＭＡＺＯＮアクセスキー
                    TextBox10.Text = data.アソシエイトＩＤ


                Next
                Dim srr As New System.IO.StreamReader( _
            filepath, UTF8noBOM)
                Dim def As String = srr.ReadToEnd()
                srr.Close()

                ' The XML text read back is encrypted again so the file returns to its Base64
                ' form.
                Dim base641 As String = TextToCryp(def)
                Dim sww As New System.IO.StreamWriter(filepath, False, UTF8noBOM)
                sww.Write(base641)
                sww.Close()
            End If

        Catch ex As Exception
            ' Every exception in the load path ends here, so the form still opens with empty
            ' boxes.
            MessageBox.Show("ユーザー情報を読み込めませんでした。" & vbNewLine & vbNewLine & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Set to "OK" by Button7 just before it closes the form, so Closing can skip saving a second
    ''' time.
    ''' </summary>
    Private flugs As Object
    ''' <summary>
    ''' On close without Button7, saves the ListBox1 entries to user.xml, reloads them into the
    ''' owner's ListBox11, and encrypts the file. ListBox1 is not filled by Load, so only entries
    ''' added in this session are written.
    ''' </summary>
    Private Sub ユーザー_Closing(ByVal sender As Object, _
      ByVal e As System.ComponentModel.CancelEventArgs) _
      Handles Me.Closing
        ' Comparing an Object with a String uses late-bound comparison; before Button7 runs, flugs
        ' is Nothing, which does not equal "OK".
        If flugs = "OK" Then
        ElseIf ListBox1.Items.Count <> 0 Then

            Dim Parent As String = DirectCast(Owner, lowprice_checker.Form1).TextBox8.Text
            Dim filepath As String = System.IO.Path.Combine(Parent, "user.xml")

            Dim fs As New IO.FileStream( _
                filepath, IO.FileMode.Create, IO.FileAccess.Write)
            Dim serializer As New XmlSerializer( _
                GetType(MyStruct()))
            ' Starts with a one-element array and index 0. For two items: the first ReDim to (0)
            ' keeps length 1 and fills slot 0, the second ReDim to (1) makes length 2. The array
            ' ends with exactly one element per list item.
            Dim bkupData(0) As MyStruct
            Dim index As Integer = bkupData.Length - 1

            For Each data As Object In ListBox1.Items
                Dim sss As MyStruct = CType(data, MyStruct)
                ReDim Preserve bkupData(index)
                bkupData(index) = sss
                index += 1
            Next
            ' XmlSerializer writes only the public read/write properties of MyStruct, so the seven
            ' properties become the XML elements.
            serializer.Serialize(fs, bkupData)
            fs.Close()


            ' The owner's list is rebuilt from the file just written, so it matches what is now on
            ' disk.
            DirectCast(Owner, lowprice_checker.Form1).ListBox11.Items.Clear()
            Dim filee As String = DirectCast(Owner, lowprice_checker.Form1).TextBox8.Text + "\user.xml"
            If System.IO.File.Exists(filee) Then
                Dim ff As IO.FileStream
                Dim bkDatae() As MyStruct
                ff = New IO.FileStream(filee, IO.FileMode.Open, IO.FileAccess.Read)
                Dim ser2 As New XmlSerializer(GetType(MyStruct()))
                bkDatae = CType(ser2.Deserialize(ff), MyStruct())
                ff.Close()
                For Each data As MyStruct In bkDatae
                    Form1.ListBox11.Items.Add(data)


                Next
                ' Needs at least one item; the Count check above guarantees the file holds one or
                ' more records.
                DirectCast(Owner, lowprice_checker.Form1).ListBox11.SelectedIndex = 0
            End If

            Dim sr As New System.IO.StreamReader( _
        filee, UTF8noBOM)
            Dim abc As String = sr.ReadToEnd()
            sr.Close()

            ' The file is still plain XML at this point; this encrypts it into the stored form.
            Dim base64 As String = TextToCryp(abc)
            Dim sw As New System.IO.StreamWriter(filee, False, UTF8noBOM)
            sw.Write(base64)
            sw.Close()
        End If
    End Sub

    ''' <summary>
    ''' Stores the boxes as a new record, writes all ListBox1 records to user.xml, refreshes the
    ''' owner's ListBox11 from the file, encrypts the file, then closes the form.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        Dim Parent As String = DirectCast(Owner, lowprice_checker.Form1).TextBox8.Text
        Dim object1 As New MyStruct
        object1.ヤフーアフィリエイトID = TextBox1.Text
        object1.ヤフーアプリケーションID = TextBox2.Text
        object1.楽天アフィリエイトID = TextBox3.Text
        object1.楽天デベロッパーID = TextBox4.Text
        object1.ＡＭＡＺＯＮアソシエイトID = TextBox5.Text
        object1.ＡＭＡＺＯＮアクセスキー = TextBox6.Text
        object1.アソシエイトＩＤ = TextBox10.Text
        ' The list now holds at least this record, so the array built below is never empty and
        ' SelectedIndex = 0 is valid.
        ListBox1.Items.Add(object1)

        Dim filepath As String = System.IO.Path.Combine(Parent, "user.xml")
        Dim fs As New IO.FileStream( _
                      filepath, IO.FileMode.Create, IO.FileAccess.Write)
        Dim serializer As New XmlSerializer( _
    GetType(MyStruct()))
        Dim bkupData(0) As MyStruct
        Dim index As Integer = bkupData.Length - 1
        For Each data As Object In ListBox1.Items
            Dim sss As MyStruct = CType(data, MyStruct)
            ReDim Preserve bkupData(index)
            bkupData(index) = sss
            index += 1
        Next
        serializer.Serialize(fs, bkupData)
        fs.Close()


        ' Reading the file back, instead of copying ListBox1, makes ListBox11 show exactly what
        ' was serialized.
        DirectCast(Owner, lowprice_checker.Form1).ListBox11.Items.Clear()
        Dim fss As New IO.FileStream( _
                  filepath, IO.FileMode.Open, IO.FileAccess.Read)
        Dim sers As New XmlSerializer( _
            GetType(MyStruct()))
        Dim bkupDatasuuuu() As MyStruct = _
            CType(sers.Deserialize(fss), MyStruct())
        fss.Close()
        For Each dataa As MyStruct In bkupDatasuuuu
            DirectCast(Owner, lowprice_checker.Form1).ListBox11.Items.Add(dataa)
        Next
        DirectCast(Owner, lowprice_checker.Form1).ListBox11.SelectedIndex = 0

        Dim sr As New System.IO.StreamReader( _
        Parent + "\user.xml", UTF8noBOM)
        Dim abc As String = sr.ReadToEnd()
        sr.Close()

        ' The file must be read as plain XML before this point, because the deserialization above
        ' needs it unencrypted.
        Dim base64 As String = TextToCryp(abc)
        Dim sw As New System.IO.StreamWriter(Parent + "\user.xml", False, UTF8noBOM)
        sw.Write(base64)
        sw.Close()

        ' Marks the save as done so the Closing handler does not write the file again.
        flugs = "OK"
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each of these button handlers passes an address to Process.Start, which opens it with the
    ''' shell's default handler, normally the browser.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim sebu As String = "http://shopping.yahoo.co.jp/affiliate/affiliate_id/"
        System.Diagnostics.Process.Start(sebu)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim sebu As String = "http://e.developer.yahoo.co.jp/webservices/usage_data"
        System.Diagnostics.Process.Start(sebu)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim sebu As String = "https://webservice.rakuten.co.jp/account_affiliate_id/"
        System.Diagnostics.Process.Start(sebu)


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sebu As String = "https://webservice.rakuten.co.jp/account_developer_id/"
        System.Diagnostics.Process.Start(sebu)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim sebu As String = "https://aws-portal.amazon.com/gp/aws/developer/account/index.html?ie=UTF8&action=access-key"
        System.Diagnostics.Process.Start(sebu)
    End Sub

    ''' <summary>
    ''' Opens the same page as Button6.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim sebu As String = "https://aws-portal.amazon.com/gp/aws/developer/account/index.html?ie=UTF8&action=access-key"
        System.Diagnostics.Process.Start(sebu)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim sebu As String = "http://www.d-064.com/han/dws_han.php"
        System.Diagnostics.Process.Start(sebu)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim sebu As String = "https://affiliate.amazon.co.jp/gp/associates/network/main.html"
        System.Diagnostics.Process.Start(sebu)
    End Sub

    'ユーザー情報の保存
    Public Structure MyStruct
        ''' <summary>
        ''' Backing fields; only those exposed by a property are stored, so _memberF and _memberG
        ''' never reach the file.
        ''' </summary>
        Private _title As String
        Private _memberA As String
        Private _memberB As String
        Private _memberC As String
        Private _memberD As String
        Private _memberE As String
        Private _memberF As String
        Private _memberG As String
        Private _memberT As String
        ''' <summary>
        ''' Stored in _title, which ToString returns, so this value is the text shown for each
        ''' record in the list boxes.
        ''' </summary>
        Public Property ヤフーアフィリエイトID() As String
            Get
                Return _title
            End Get
            Set(ByVal Value As String)
                _title = Value
            End Set
        End Property

        Public Property ヤフーアプリケーションID() As String
            Get
                Return _memberA
            End Get
            Set(ByVal Value As String)
                _memberA = Value
            End Set
        End Property

        Public Property 楽天アフィリエイトID() As String
            Get
                Return _memberB
            End Get
            Set(ByVal Value As String)
                _memberB = Value
            End Set
        End Property

        Public Property 楽天デベロッパーID() As String
            Get
                Return _memberC
            End Get
            Set(ByVal Value As String)
                _memberC = Value
            End Set
        End Property

        Public Property ＡＭＡＺＯＮアソシエイトID() As String
            Get
                Return _memberD
            End Get
            Set(ByVal Value As String)
                _memberD = Value
            End Set
        End Property

        Public Property ＡＭＡＺＯＮアクセスキー() As String
            Get
                Return _memberE
            End Get
            Set(ByVal Value As String)
                _memberE = Value
            End Set
        End Property

        Public Property アソシエイトＩＤ() As String
            Get
                Return _memberT
            End Get
            Set(ByVal Value As String)
                _memberT = Value
            End Set
        End Property

        ''' <summary>
        ''' ListBox calls ToString to draw each item; a record with an empty first ID therefore
        ''' shows as a blank line.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _title
        End Function

    End Structure

End Class
