Imports System.Threading

Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Downloads the web page files in four stages: the same version and password exchange as the
    ''' other workers, then the 8192-byte file table at &amp;H8040000, then the data area up to the
    ''' end of the last file, then each named file over HTTP. The first item of e.Result is 0 for a
    ''' connection or protocol failure, 1 for an empty table, 2 for a failed HTTP download and 3 for
    ''' success; success also carries the raw bytes, the names and the streams.
    ''' </summary>
    Private Sub BackgroundWorker3_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker3.DoWork
        Dim tcpclnt As System.Net.Sockets.TcpClient = Nothing

        Dim stm As System.Net.Sockets.NetworkStream
        Dim sendBytes, receiveByte, tempReceiveByte, requestBytes, fileBytes As Byte()
        Dim differentIndex, plcFileBaseAdress, plcFileBaseEndAdress, lastBlock As UInt32
        Dim i, index, onBlock, blockStart, fillIndex, fileIndex As Integer
        Dim verStr As String
        Dim response As System.Collections.ArrayList
        Dim retry As Integer
        Dim readByte As Integer
        Dim tcpAdress, digitRevizyon, ftpUsername, ftpPassword As String
        Dim tcpPort, tcpTimeout, ftpPort, httpPort As Integer


        'BackgroundWorker la gönderilen sırayla alınıyor.
        tcpAdress = CStr(e.Argument(0))
        tcpPort = CInt(e.Argument(1))
        tcpTimeout = CInt(e.Argument(2))
        ' Argument 3 is the password from the button handler and is compared with the PLC's bytes
        ' below.
        digitRevizyon = CStr(e.Argument(3))
        ftpPort = CInt(e.Argument(4))
        ' Argument 5 is the value of the web port numeric and is used as the HTTP port for the
        ' downloads.
        httpPort = CInt(e.Argument(5))
        ftpUsername = CStr(e.Argument(6))
        ftpPassword = CStr(e.Argument(7))
        ' Failure counter shared by every request; ten failed or mismatched replies end the work
        ' with result 0.
        retry = 0
        response = New System.Collections.ArrayList


        Try
            'Alınan tcp adresine bağlan
            tcpclnt = New System.Net.Sockets.TcpClient()
            Dim result As IAsyncResult = tcpclnt.BeginConnect(tcpAdress, tcpPort, Nothing, Nothing)
            Dim success As Boolean = result.AsyncWaitHandle.WaitOne(tcpTimeout, True)

            If success = False Then
                ' Exit Try skips the labelled code and runs the Finally, then ends at baglantiYok
                ' with result 0.
                Exit Try
            End If
            If tcpclnt.Connected = False Then
                Exit Try
            End If

            retry = 0
            tcpclnt.ReceiveTimeout = tcpTimeout
            tcpclnt.SendTimeout = tcpTimeout

            'Bağtantı kurulduğundaVersiyon bilgisi sorulsun. 
            index = 0
            ' index is the transaction id. It stays 0 for the version query and starts counting
            ' with the first read request.
            verStr = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres) & Chr(50)
            ' 0 marks the login phase; the value becomes 3 before the first read, so tcpok_error
            ' knows which message to resend.
            readByte = 0

is_seq0:
            'version bilgisini almak için 
            'byte dizisine çevrilen bilgi plc ye gönderiliyor.
            sendBytes = System.Text.Encoding.Default.GetBytes(verStr)

            'Bağlı tcp clientdan NetworkStream ın tanımlanması
            stm = tcpclnt.GetStream()

            'Bağlı ise veri gönder
            stm.Write(sendBytes, 0, sendBytes.Length)

            stm.ReadTimeout = tcpTimeout
            stm.WriteTimeout = tcpTimeout

            'Plc'den paket halinde data  almaya hazırlanıyoruz. 
            receiveByte = New [Byte](tcpclnt.ReceiveBufferSize - 1) {}

            'Plc'den paket data almaya başla. 
            Dim myCompleteMessage As New Text.StringBuilder
            Dim numberOfBytesRead As Integer = 0

            'paket halinde data almaya devam ediyoruz.
            Do
                ' Read blocks for up to ReadTimeout and throws when it expires, which the outer
                ' Catch turns into result 0. The 1 ms sleep lets later packets of the same reply
                ' arrive before DataAvailable is tested.
                numberOfBytesRead += stm.Read(receiveByte, numberOfBytesRead, receiveByte.Length - numberOfBytesRead)
                myCompleteMessage.AppendFormat("{0}", System.Text.Encoding.Default.GetString(receiveByte, 0, numberOfBytesRead))
                Thread.Sleep(1)
            Loop While stm.DataAvailable

            'Plc den verisoyu aldıktan sonra değerlendir. İlk gelen bayt 0 ise hata yok 
            If receiveByte(0) <> index Then GoTo tcpok_error
            If receiveByte(6) <> sendBytes(6) Then GoTo tcpok_error
            If receiveByte(7) <> sendBytes(7) Then GoTo tcpok_error
            If (readByte = 0) Then
                ' Bytes 11 to 22 are read below, so a shorter reply is retried.
                If (numberOfBytesRead < 26) Then GoTo tcpok_error
                If (receiveByte(11) <> AnaSayfa.plc_tip) Then
                    Sor(AnaSayfa.mesaj(35))
                    Exit Try
                End If
                If (receiveByte(12) > AnaSayfa.plc_ver) Then
                    Sor(AnaSayfa.mesaj(36))
                    Exit Try
                End If
                'versiyonlar aynı değil ise hata
                If (receiveByte(12) < AnaSayfa.plc_ver) Then
                    Sor(AnaSayfa.mesaj(246))
                    Exit Try
                End If

                ' Only the value 2 in byte 13 triggers the password check here. Each of bytes 14
                ' to 21 is compared with the matching password character when it is nonzero.
                If receiveByte(13) = 2 Then
                    ' A password shorter than the PLC's makes Asc(Mid(...)) throw on an empty
                    ' string, and the Catch shows the same message as a mismatch.
                    Try
                        If (receiveByte(14) > 0 AndAlso (receiveByte(14) <> Asc(Mid(digitRevizyon, 1, 1)))) Then GoTo digitHataVar
                        If (receiveByte(15) > 0 AndAlso (receiveByte(15) <> Asc(Mid(digitRevizyon, 2, 1)))) Then GoTo digitHataVar
                        If (receiveByte(16) > 0 AndAlso (receiveByte(16) <> Asc(Mid(digitRevizyon, 3, 1)))) Then GoTo digitHataVar
                        If (receiveByte(17) > 0 AndAlso (receiveByte(17) <> Asc(Mid(digitRevizyon, 4, 1)))) Then GoTo digitHataVar
                        If (receiveByte(18) > 0 AndAlso (receiveByte(18) <> Asc(Mid(digitRevizyon, 5, 1)))) Then GoTo digitHataVar
                        If (receiveByte(19) > 0 AndAlso (receiveByte(19) <> Asc(Mid(digitRevizyon, 6, 1)))) Then GoTo digitHataVar
                        If (receiveByte(20) > 0 AndAlso (receiveByte(20) <> Asc(Mid(digitRevizyon, 7, 1)))) Then GoTo digitHataVar
                        If (receiveByte(21) > 0 AndAlso (receiveByte(21) <> Asc(Mid(digitRevizyon, 8, 1)))) Then GoTo digitHataVar
                        GoTo digitCommOK
digitHataVar:
                        Sor(AnaSayfa.mesaj(37), MsgBoxStyle.OkOnly, AnaSayfa.mesaj(38))
                        GoTo baglantiYok
                    Catch ex As Exception
                        Sor(AnaSayfa.mesaj(37), MsgBoxStyle.OkOnly, AnaSayfa.mesaj(38))
                        GoTo baglantiYok
                    End Try
                End If

digitCommOK:
            End If
            ' From here on, a failed reply resends the current read request instead of the version
            ' query.
            readByte = 3
            fileIndex = 0
            ' 524288 bytes hold a copy of the data area, indexed by address minus &H8040000. The
            ' first 8192 bytes (256 table entries of 32 bytes) start as 255, so an entry not yet
            ' filled reads as the end marker.
            ReDim fileBytes(524287)
            For fillIndex = 0 To 8191
                fileBytes(fillIndex) = 255
            Next
            ' 13-byte read request: the id, five zero bytes, the PLC address, the function code, a
            ' four-byte address and the byte count asked for, which is 247 at first.
            ReDim requestBytes(12)
            requestBytes(6) = AnaSayfa.PlcAdres
            requestBytes(7) = 82 ' R
            requestBytes(12) = 247
            ' The file table is read first. The end address is only a starting value that the last
            ' table entry replaces.
            plcFileBaseAdress = &H8040000UI
            plcFileBaseEndAdress = &H80DFFFFUI
sendNext:
            If index < 255 Then index += 1 Else index = 0
            requestBytes(0) = index
            ' BitConverter gives the bytes least significant first on little-endian machines, so
            ' they are stored reversed to put the address into the request most significant byte
            ' first.
            tempReceiveByte = BitConverter.GetBytes(plcFileBaseAdress)
            requestBytes(8) = tempReceiveByte(3)
            requestBytes(9) = tempReceiveByte(2)
            requestBytes(10) = tempReceiveByte(1)
            requestBytes(11) = tempReceiveByte(0)
' A retry resends the same request with the same id and address.
sendonTry:
            stm.Write(requestBytes, 0, requestBytes.Length)
            numberOfBytesRead = 0
            Do
                ' The loop also stops when the buffer is full, so a reply longer than the buffer
                ' cannot be read past its end.
                numberOfBytesRead += stm.Read(receiveByte, numberOfBytesRead, receiveByte.Length - numberOfBytesRead)
                Thread.Sleep(1)
            Loop While stm.DataAvailable AndAlso numberOfBytesRead < receiveByte.Length
            If receiveByte(0) <> index Then GoTo tcpok_error
            If receiveByte(6) <> requestBytes(6) Then GoTo tcpok_error
            If receiveByte(7) <> requestBytes(7) Then GoTo tcpok_error
            ' Only the first address byte is compared with the request; the full address is taken
            ' from the reply below.
            If receiveByte(8) <> requestBytes(8) Then GoTo tcpok_error

            tempReceiveByte(3) = receiveByte(8)
            tempReceiveByte(2) = receiveByte(9)
            tempReceiveByte(1) = receiveByte(10)
            tempReceiveByte(0) = receiveByte(11)
            ' The reply's address gives the position in fileBytes; for example, an address of
            ' &H8040020 gives 32.
            differentIndex = BitConverter.ToUInt32(tempReceiveByte, 0) - &H8040000UI


            If CLng(differentIndex) < 0 Then GoTo baglantiYok


            ' Data starts at byte 13 and runs to the end of what was read. Afterwards
            ' differentIndex points one past the last byte stored.
            For i = 13 To numberOfBytesRead - 1
                fileBytes(differentIndex) = receiveByte(i)
                differentIndex += 1
            Next
            ' Table phase: the address is still below &H8042000, which is &H8040000 plus 8192.
            If plcFileBaseAdress < &H8042000UI Then
                ' Parses each 32-byte entry that has been fully received. For example, the first
                ' 247-byte reply fills offsets 0 to 246: entries 0 to 6 are parsed, entry 7 would
                ' need offset 255, so the next request starts at &H8040000 plus 224.
                For onBlock = fileIndex To 255
                    blockStart = onBlock * 32
                    If blockStart + 31 > differentIndex Then GoTo different
                    ' An entry whose first four bytes are all 255 ends the table. If that is the
                    ' very first entry, there are no files and the result is 1.
                    If fileBytes(blockStart) = 255 And fileBytes(blockStart + 1) = 255 And fileBytes(blockStart + 2) = 255 And fileBytes(blockStart + 3) = 255 Then
                        If fileIndex = 0 Then
                            response.Add(1)
                            e.Result = response
                            Exit Sub
                        End If
                        ' The end of the data to read is the last real entry's start address
                        ' (bytes 4 to 7) plus its length (bytes 8 to 11), both stored most
                        ' significant byte first.
                        lastBlock = (fileIndex - 1) * 32
                        tempReceiveByte(3) = fileBytes(lastBlock + 7)
                        tempReceiveByte(2) = fileBytes(lastBlock + 6)
                        tempReceiveByte(1) = fileBytes(lastBlock + 5)
                        tempReceiveByte(0) = fileBytes(lastBlock + 4)
                        plcFileBaseEndAdress = BitConverter.ToUInt32(tempReceiveByte, 0)
                        tempReceiveByte(3) = fileBytes(lastBlock + 11)
                        tempReceiveByte(2) = fileBytes(lastBlock + 10)
                        tempReceiveByte(1) = fileBytes(lastBlock + 9)
                        tempReceiveByte(0) = fileBytes(lastBlock + 8)
                        plcFileBaseEndAdress += BitConverter.ToUInt32(tempReceiveByte, 0)
                        ' Switches to the data phase; the next request starts right after the
                        ' table.
                        plcFileBaseAdress = &H8042000UI
                        GoTo different
                    End If
                    ' Each fully parsed entry moves both the entry counter and the request address
                    ' by 32, so the next request begins at the first entry not yet parsed.
                    fileIndex += 1
                    plcFileBaseAdress += 32
                Next
different:
                If (plcFileBaseAdress < plcFileBaseEndAdress) Then GoTo sendNext
            Else
                ' In the data phase, byte 12 of the reply is taken as the count of bytes returned,
                ' and the request address advances by it.
                plcFileBaseAdress += receiveByte(12)
                If (plcFileBaseEndAdress <= plcFileBaseAdress) Then
                    stm.Close()
                    tcpclnt.Close()

                    ' Keeps the bytes up to and including offset end minus &H8040000; for example,
                    ' an end of &H8042100 keeps 8449 bytes.
                    ReDim Preserve fileBytes(plcFileBaseEndAdress - &H8040000UI)

                    Dim receiveFiles2, response2 As System.Collections.ArrayList
                    receiveFiles2 = New System.Collections.ArrayList
                    response2 = New System.Collections.ArrayList

                    fileIndex = 0
                    Dim sonuc_string, gecici_str As String
                    Dim gecici_error() As String
                    Dim sstm As System.IO.MemoryStream
                    Dim i2 As Integer
                    Dim fileDownloaded As System.Net.WebClient
                    Dim nameBuilder As Text.StringBuilder
                    Dim ftpCount As Integer

                    Do
                        ' The download loop stops at the first entry with a zero start address or
                        ' with 255 in its first four bytes, or after 256 entries.
                        If (fileBytes(fileIndex * 32 + 4) = 0 And fileBytes(fileIndex * 32 + 5) = 0 And fileBytes(fileIndex * 32 + 6) = 0 And fileBytes(fileIndex * 32 + 7) = 0) Or (fileBytes(fileIndex * 32 + 0) = 255 And fileBytes(fileIndex * 32 + 1) = 255 And fileBytes(fileIndex * 32 + 2) = 255 And fileBytes(fileIndex * 32 + 3) = 255) Then Exit Do
                        nameBuilder = New Text.StringBuilder
                        ' Bytes 12 to 31 of the entry hold the name, decoded as UTF-8 and cut at
                        ' the first NUL character below.
                        nameBuilder.AppendFormat("{0}", System.Text.Encoding.UTF8.GetString(fileBytes, fileIndex * 32 + 12, 20))
                        sonuc_string = nameBuilder.ToString
                        gecici_str = ""
                        For i2 = 1 To sonuc_string.Length
                            If Asc(Mid(sonuc_string, i2, 1)) = 0 Then Exit For
                            gecici_str &= Mid(sonuc_string, i2, 1)
                        Next
                        gecici_error = Split(gecici_str, ".")
                        fileDownloaded = New System.Net.WebClient()
                        fileDownloaded.UseDefaultCredentials = True
                        fileDownloaded.Credentials = New System.Net.NetworkCredential(ftpUsername, ftpPassword)
                        ftpCount = 0

' Each file gets three attempts; the third failure ends the work with result 2 and no files.
ftpRetry:
                        Try
                            sstm = New System.IO.MemoryStream(fileDownloaded.DownloadData("http://" & tcpAdress & ":" & httpPort & "/" & gecici_str))
                            fileDownloaded.Dispose()
                            ' Names and streams are added at the same position, so the completion
                            ' handler can find a file's stream by the index of its name.
                            receiveFiles2.Add(gecici_str)
                            response2.Add(sstm)
                        Catch ex As Exception
                            ftpCount += 1
                            If ftpCount < 3 Then GoTo ftpRetry
                            response.Add(2)
                            e.Result = response
                            Exit Sub
                        End Try

                        fileIndex += 1
                    Loop While fileIndex < 256

                    ' Success result: code 3, the trimmed data copy, the list of names and the
                    ' list of MemoryStreams.
                    response.Add(3)
                    response.Add(fileBytes)
                    response.Add(receiveFiles2)
                    response.Add(response2)
                    e.Result = response
                    Exit Sub
                End If

                ' The last request asks only for what is left; for example, when 100 bytes remain,
                ' byte 12 becomes 100 instead of 247.
                If plcFileBaseEndAdress < plcFileBaseAdress + 247 Then requestBytes(12) = plcFileBaseEndAdress - plcFileBaseAdress
                GoTo sendNext
            End If
            ' Reached when the table phase reaches the end value without switching to the data
            ' phase.
            stm.Close()
            tcpclnt.Close()
            response.Add(0)
            e.Result = response
            Exit Sub
' Reached through GoTo from inside the Try; ten failures in total give result 0.
tcpok_error:
            retry += 1
            If retry >= 10 Then
                response.Add(0)
                e.Result = response
                Exit Sub
            End If
            ' Before the read requests start, the version query is resent; after that, the current
            ' read request is resent.
            If readByte < 3 Then GoTo is_seq0
            GoTo sendonTry
        Catch ex As Exception

        Finally
            If tcpclnt IsNot Nothing Then tcpclnt.Close()
        End Try
' Every failed exit and the password error end here, after the Finally has closed the client.
baglantiYok:
        response.Add(0)
        e.Result = response
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. It closes the wait dialog and maps the first result item to a
    ''' message, or for code 3 saves every downloaded file into a folder the user picks.
    ''' </summary>
    Private Sub BackgroundWorker3_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker3.RunWorkerCompleted
        WebPageLoad.MeClose()
        Try
            If e.Result(0) = 0 Then
                MsgBox(AnaSayfa.mesaj(229))

            ElseIf e.Result(0) = 1 Then
                MsgBox(AnaSayfa.mesaj(230))

            ElseIf e.Result(0) = 2 Then
                MsgBox(AnaSayfa.mesaj(233))

            ElseIf e.Result(0) = 3 Then
                ' The data copy from DoWork; the file table is read again from its first bytes.
                Dim sendBytes As Byte() = e.Result(1)
                Dim FolderBrowserDialog As New FolderBrowserDialog
                Dim asciiFile_ver As Byte()
                Dim differentIndex, plcFileBaseEndAdress As UInt32
                Dim receiveFiles2, response As System.Collections.ArrayList
                Dim index, onBlock As Integer
                Dim fileRead As System.IO.FileStream
                Dim i2 As Integer
                Dim line_coder As System.Text.StringBuilder

                FolderBrowserDialog.Description = AnaSayfa.mesaj(231)
                If FolderBrowserDialog.ShowDialog() = DialogResult.OK Then

                    receiveFiles2 = e.Result(2)
                    response = e.Result(3)

                    Dim sonuc_string, gecici_str As String
                    Dim gecici_error() As String
                    Dim sstm As System.IO.MemoryStream

                    index = 0
                    ' Walks the same table as DoWork. The first entry with start address 0 or all
                    ' bits set stops the loop, showing message 232 preceded by the number of
                    ' entries saved.
                    Do

                        line_coder = New Text.StringBuilder
                        asciiFile_ver = New [Byte](3) {}
                        asciiFile_ver(3) = sendBytes(index * 32 + 7)
                        asciiFile_ver(2) = sendBytes(index * 32 + 6)
                        asciiFile_ver(1) = sendBytes(index * 32 + 5)
                        asciiFile_ver(0) = sendBytes(index * 32 + 4)
                        differentIndex = BitConverter.ToUInt32(asciiFile_ver, 0)
                        If ((differentIndex = 0) Or (differentIndex = UInt32.MaxValue)) Then
                            MsgBox(index & AnaSayfa.mesaj(232))
                            Exit Sub
                        End If
                        ' Only the entry's start address is checked here; the file contents come
                        ' from the HTTP downloads.
                        differentIndex = differentIndex - &H8040000UI
                        asciiFile_ver(3) = sendBytes(index * 32 + 11)
                        asciiFile_ver(2) = sendBytes(index * 32 + 10)
                        asciiFile_ver(1) = sendBytes(index * 32 + 9)
                        asciiFile_ver(0) = sendBytes(index * 32 + 8)
                        plcFileBaseEndAdress = CUInt(BitConverter.ToUInt32(asciiFile_ver, 0))
                        ' A length above &H7DC17 stops the saving and shows message 226 followed
                        ' by the length.
                        If (plcFileBaseEndAdress > &H7DC17) Then
                            MsgBox(AnaSayfa.mesaj(226) & plcFileBaseEndAdress)
                            Exit Sub
                        End If
                        line_coder.AppendFormat("{0}", System.Text.Encoding.UTF8.GetString(sendBytes, index * 32 + 12, 20))
                        sonuc_string = line_coder.ToString
                        gecici_str = ""
                        For i2 = 1 To sonuc_string.Length
                            If Asc(Mid(sonuc_string, i2, 1)) = 0 Then Exit For
                            gecici_str &= Mid(sonuc_string, i2, 1)
                        Next
                        gecici_error = Split(gecici_str, ".")

                        'kendi dosyamizi olusturuyoruz
                        onBlock = receiveFiles2.IndexOf(gecici_str)
                        ' Names were stored in the same order as the streams, so the name's index
                        ' selects the stream. A missing name gives -1, and the lookup throws into
                        ' the Catch below.
                        sstm = response(onBlock)

                        Dim folderPath As String = System.IO.Path.GetFullPath(FolderBrowserDialog.SelectedPath)
                        If Not folderPath.EndsWith(System.IO.Path.DirectorySeparatorChar) Then folderPath &= System.IO.Path.DirectorySeparatorChar
                        ' The name comes from the PLC, so the full path must stay inside the
                        ' chosen folder. A name that resolves elsewhere throws, and the Catch
                        ' shows the exception.
                        Dim targetPath As String = System.IO.Path.GetFullPath(FolderBrowserDialog.SelectedPath + "\" + gecici_str)
                        If Not targetPath.StartsWith(folderPath, StringComparison.OrdinalIgnoreCase) Then
                            Throw New System.UnauthorizedAccessException(gecici_str)
                        End If

                        fileRead = New System.IO.FileStream(targetPath, IO.FileMode.Create)

                        ' WriteTo copies the whole stream contents regardless of the stream's
                        ' position.
                        sstm.WriteTo(fileRead)

                        fileRead.Close()

                        sstm.Close()

                        index += 1
                    Loop While index < 256
                    ' Reached only when all 256 entries were saved.
                    MsgBox(256 & AnaSayfa.mesaj(232))
                End If
            End If

        Catch ex As Exception
            ' Any failure, including the path check, shows the exception text with its message as
            ' the title.
            MessageBox.Show(ex.ToString, ex.Message)
        End Try

    End Sub


End Class
