Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Threading
Imports System.Management
Namespace b
Class LicenseChecker
    Private Shared PublicKeyXml As String
    Public Shared Property MachineCode As String
    Public Shared Property LicenseName As String
    Public Shared Property WaitCount As Integer
    Public Shared Property ServerDate As Date
    Private Shared RegisterForm As RemoteDesktop.Register = Nothing
    Public Shared IsRegistered As Boolean = False
    Shared Sub New()
        a.rQaNHprkex51c98kjs.ks()
        PublicKeyXml = RJT0lJh8SQ1sj7nLa7.j.X142feSvI(4588)
        ' The machine code is computed once, when the type is first used. That first use can
        ' therefore run WMI, a command fallback or a message box.
        MachineCode = GetMachineCode()
        WaitCount = 0
        ServerDate = Date.MinValue
    End Sub
    Public Sub New()
        a.rQaNHprkex51c98kjs.ks()
    End Sub

    Public Shared Function Decrypt(ByVal value As String) As String
        Dim decryptByte As Byte()
        Dim rawByte As Byte()
        Dim result As String = String.Empty
        Try
            Dim RSAProvider As New RSACryptoServiceProvider()
            'Import the key.
            RSAProvider.FromXmlString(PublicKeyXml)

            rawByte = Convert.FromBase64String(value)

            decryptByte = RSAProvider.Decrypt(rawByte, False)

            Dim ByteConverter As New UnicodeEncoding()

            ' The decrypted bytes are read as UTF-16.
            result = ByteConverter.GetString(decryptByte)


        Catch fe As FormatException
            ' On failure this returns a fixed string instead of throwing, so callers always get a
            ' string back.
            result = RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6422)
        Catch ex As Exception
            result = RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6444)
        End Try

        Return result
    End Function

    Public Shared Function GetBoardSerial() As String


        Dim cpuid As String = Nothing
        Try

            Dim oCn As ManagementClass
            oCn = New ManagementClass(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6466))
            Dim oCnm As ManagementObjectCollection = oCn.GetInstances()
            Dim oMoc As ManagementObject
            For Each oMoc In oCnm

                cpuid = oMoc.Properties(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6500)).Value.ToString
                Exit Try '如果有多个 仅取第一个
            Next

        Catch ex As Exception
            Dim aRet As String
            aRet = ""
            aRet = RunCommand(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6526))
            Dim ptr As Integer = 0, ptrCount As Integer = 0
            ' Up to six attempts, one second apart. The marker must sit at index 10 or later
            ' before the line after it is taken.
            For i As Integer = 0 To 5
                ptr = aRet.IndexOf(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6580))

                File.AppendAllText(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6606), aRet)

                If ptr < 10 Then
                    Thread.Sleep(1000)
                    aRet = RunCommand(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6622))
                        Continue For
                End If

                aRet = aRet.Substring(ptr)

                Dim ret2 As String() = aRet.Split(New Char() {ChrW(13), ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
                If (ret2.Length > 1) Then cpuid = ret2(1).Trim(New Char() {ChrW(13), ChrW(10), ChrW(32), ChrW(9)})
                Exit For
            Next

        End Try

        If String.IsNullOrEmpty(cpuid) Then '主板序列号为空时，关闭
            MsgBox(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6676))
            System.Windows.Forms.Application.[Exit]()
        End If

        Return cpuid
    End Function
    Public Shared Function RunCommand(ByVal command As String) As String
        Dim p As New Process()
        p.StartInfo.CreateNoWindow = True '不生成窗口
        p.StartInfo.FileName = RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6732)
        p.StartInfo.UseShellExecute = False
        p.StartInfo.RedirectStandardError = True
        p.StartInfo.RedirectStandardInput = True
        p.StartInfo.RedirectStandardOutput = True
        p.Start()
        p.StandardInput.WriteLine(command)
        p.StandardInput.WriteLine(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6750))
        ' ReadToEnd returns only after the child closes its output, so the lines written above
        ' must end the process.
        Dim strOutput As String = p.StandardOutput.ReadToEnd()
        p.Close()
        Return strOutput
    End Function

    Public Shared Function GetMachineCode()
        If RJT0lJh8SQ1sj7nLa7.j.DUYH8x5fs(72) Then Return Nothing

        Dim myString = GetBoardSerial()

        Dim newString As New System.Text.StringBuilder()
        Dim asciiValue As Integer = 0

        ' Each character maps on its own: '0'-'4' move up 5, 'A'-'S' up 5, 'a'-'q' up 9, anything
        ' else is kept. For example "A1b" becomes "F6k" (65+5=70, 49+5=54, 98+9=107).
        For Each c As Char In myString.ToCharArray()
            asciiValue = Asc(c)

            If asciiValue >= 48 AndAlso Asc(c) <= 52 Then
                newString.Append(Chr(asciiValue + 5))
                Continue For
            ElseIf asciiValue >= 65 AndAlso asciiValue <= 83 Then
                newString.Append(Chr(asciiValue + 5))
                Continue For
            ElseIf asciiValue >= 97 AndAlso asciiValue <= 113 Then
                newString.Append(Chr(asciiValue + 9))
                Continue For
            End If

            newString.Append(c)

        Next

        Return newString.ToString()
    End Function

    Public Shared Sub CheckLicense(ByVal e As System.Windows.Forms.Form, ByVal btn As System.Windows.Forms.Button)
        If RJT0lJh8SQ1sj7nLa7.j.DUYH8x5fs(76) Then Return

        Dim strText As String = RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6762)
        Dim hint As String = RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6778)
        UpdateServerDate()
        Dim rand As New Random()
        ' The per-machine subkey is created when absent. The value inside it is also named by the
        ' machine code.
        Dim localKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6836), True).CreateSubKey(MachineCode)
        Dim value As String = localKey.GetValue(MachineCode)
        If Not String.IsNullOrEmpty(value) Then
            value = LicenseChecker.Decrypt(value)
            ' The decrypted entry holds three '!'-separated fields: the machine code, the licence
            ' name and a date.
            Dim valueSplit As String() = value.Split("!"c)
            If (valueSplit(0).Equals(MachineCode) AndAlso valueSplit(1).Equals(LicenseName)) Then
                Dim lastDate As Date = New Date()
                If Date.TryParse(valueSplit(2), lastDate) Then
                    ' Without a server date the entry is not accepted, even when it decrypts and
                    ' matches.
                    If (ServerDate <> Date.MinValue) Then
                        ' Days from the server date to the stored date, plus one. With server day
                        ' 10 and stored day 12 this gives 3, so a trial notice is shown. An equal
                        ' date gives 1, and an earlier stored date gives 0 or less.
                        Dim dayDiff As Integer = DateDiff(DateInterval.Day, ServerDate.Date, lastDate.Date) + 1
                        If dayDiff < 1 Then
                            strText = RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6856)
                            WaitCount = rand.Next(3, 10)
                            MsgBox(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6884) & WaitCount, MsgBoxStyle.OkOnly, RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6962))
                            ' This runs before the title gets strText appended below, so the
                            ' register form receives the title without the notice.
                            ShowRegister(e)
                        ElseIf dayDiff <= 3 Then
                            WaitCount = 0
                            strText = String.Format(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(6970), dayDiff)
                        Else
                            IsRegistered = True
                            strText = String.Empty
                            WaitCount = 0
                        End If
                    Else
                        WaitCount = rand.Next(3, 10)
                        strText = RJT0lJh8SQ1sj7nLa7.j.X142feSvI(7002)
                    End If
                Else
                    WaitCount = rand.Next(3, 10)
                    strText = RJT0lJh8SQ1sj7nLa7.j.X142feSvI(7026)
                End If
            Else

                WaitCount = rand.Next(3, 10)
                MsgBox(hint & WaitCount, MsgBoxStyle.OkOnly, RJT0lJh8SQ1sj7nLa7.j.X142feSvI(7050))

                ShowRegister(e)
            End If

        Else

            WaitCount = rand.Next(5, 10)
            MsgBox(hint & WaitCount, MsgBoxStyle.OkOnly, RJT0lJh8SQ1sj7nLa7.j.X142feSvI(7058))

            ShowRegister(e)
        End If
        If e IsNot Nothing Then
            e.Text &= strText
        End If

        ' The button stays hidden only after a successful registration check.
        If (Not IsRegistered) Then
            btn.Visible = True
        End If
    End Sub
    Public Shared Sub ShowRegister(ByVal e As System.Windows.Forms.Form)

        ' A single register form is reused until it reports closed. Then a new one is made.
        If RegisterForm Is Nothing OrElse RegisterForm.IsClose Then
            RegisterForm = New RemoteDesktop.Register()
        End If
        ' TopMost and Activate bring the reused form to the front even if it is already open.
        RegisterForm.TopMost = True

        If e IsNot Nothing Then
            RegisterForm.PForm = e
            RegisterForm.Ptext = e.Text
        End If
        RegisterForm.Show()

        RegisterForm.Activate()
    End Sub
    Public Shared Function GetServerDate(ByVal url As String) As String
        Dim req As System.Net.HttpWebRequest = Nothing
        Dim res As System.Net.HttpWebResponse = Nothing

        Try
            req = System.Net.WebRequest.Create(url)
            req.Method = RJT0lJh8SQ1sj7nLa7.j.X142feSvI(7066)
            ' The timeout is in milliseconds, so this is 10 seconds.
            req.Timeout = 10000
            req.ServicePoint.ConnectionLimit = 16777214
            req.ServicePoint.Expect100Continue = False
            req.ServicePoint.Expect100Continue = False

            res = req.GetResponse

        Catch e As System.Net.WebException
            ' An error status can still carry a response, so its headers can still supply a date.
            res = e.Response

        Catch ex As Exception

        Finally
            If res IsNot Nothing Then
                res.Close()
            End If
            If req IsNot Nothing Then
                req.Abort()
            End If
        End Try

        Dim date1 As String = String.Empty
        If res IsNot Nothing Then
            date1 = res.Headers(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(7078))
        End If

        Return date1
    End Function
    Private Shared Function GetHostDate(ByVal host As String) As String
        Return GetServerDate(String.Format(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(7090), host))

    End Function
    Public Shared Sub UpdateServerDate()
        If Not RJT0lJh8SQ1sj7nLa7.j.DUYH8x5fs(80) Then Return

        ' A new Date equals Date.MinValue, so if every host fails or anything throws, ServerDate
        ' stays MinValue. CheckLicense then treats that as having no server date.
        Dim myDate As New Date
        Try
            Dim hostlist As New List(Of String)

            hostlist.Add(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(7130))
            hostlist.Add(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(7144))
            hostlist.Add(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(7152))
            hostlist.Add(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(7162))
            hostlist.Add(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(7174))
            hostlist.Add(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(7186))
            hostlist.Add(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(7202))


            Dim rand As New Random(CInt(Math.Ceiling(Rnd() * 10000)))
            ' The upper bound of Random.Next is exclusive, so the current last entry of the list
            ' is never picked.
            Dim randInt As Integer = rand.Next(0, hostlist.Count - 1)

            Dim host As String = hostlist(randInt)

            hostlist.RemoveAt(randInt)
            Dim date1 As String = String.Empty
            date1 = GetHostDate(host)


            If Not Date.TryParse(date1, myDate) Then
                randInt = rand.Next(0, hostlist.Count - 1)
                host = hostlist(randInt)
                hostlist.RemoveAt(randInt)
                date1 = GetHostDate(host)

                If Not Date.TryParse(date1, myDate) Then

                    randInt = rand.Next(0, hostlist.Count - 1)
                    host = hostlist(randInt)
                    hostlist.RemoveAt(randInt)
                    date1 = GetServerDate(host)

                    If Not Date.TryParse(date1, myDate) Then
                        randInt = rand.Next(0, hostlist.Count - 1)
                        host = hostlist(randInt)
                        hostlist.RemoveAt(randInt)
                        date1 = GetHostDate(host)
                    End If
                End If

            End If

        Catch ex As Exception

        End Try

        ServerDate = myDate
    End Sub
End Class
End Namespace
