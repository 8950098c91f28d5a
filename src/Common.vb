' Shared helpers for a Windows Forms program: reading activation arguments, opening files with the
' shell, logging exceptions, slicing strings, comparing and converting images, and a DynamicConfig
' class that holds server and mail settings. DynamicConfig starts from built-in field values,
' overwrites them from a local cfg file when one exists, and may start a background download of
' the server's cfg that reloads the settings when it finishes. GetFolder and the default
' FolderPath property then build web or FTP paths from whatever values are loaded at that moment.
' The image helpers chain together: CompareImage reduces both images with ImageGrayScale, and
' RedimImage encodes through ConvertToByteArray.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.ComponentModel

Module Common
    ''' <summary>
    ''' Returns the first activation data string, or Nothing when there is none, because a missing
    ''' ActivationArguments object throws inside the Try and the exception is swallowed.
    ''' </summary>
    Public Function GetArguments() As String

        Dim Argumento As String = Nothing


        Try
            ' Pumps pending UI messages before the arguments are read.
            My.Application.DoEvents()
            Argumento = AppDomain.CurrentDomain.SetupInformation.ActivationArguments.ActivationData(0)
           
        Catch ex As Exception

        End Try

        Return Argumento

    End Function
    Public Sub RunOpen(ByVal FileName As String)

        ' Static, so the Process object from the previous call survives and its handle can be
        ' released before the next start; Close frees the object's resources without ending the
        ' program it started.
        Static s As Process = Nothing

        Try
            If Not IsNothing(s) Then s.Close()
            s = Process.Start(FileName)
        Catch exp As Exception
            ' Any failure to start the file, such as a missing path or no associated program, ends
            ' up in this message.
            MsgBox("Cannot run or open !", MsgBoxStyle.Exclamation)
        End Try

    End Sub
    Public Sub ErrorLog(ByVal ex As Exception)

        ' Each entry is the current time, then the exception, then its direct inner exception;
        ' deeper inner exceptions are not written.
        With My.Application.Log

            .DefaultFileLogWriter.Append = True
            .WriteEntry(Date.Now.ToString)
            .WriteException(ex)

            'si hay inner Exception
            If Not IsNothing(ex.InnerException) Then
                .WriteException(ex.InnerException)
            End If
            ' Closed after each entry: each thread has its own My.Application and so its own writer,
            ' and Mono's writer cannot open the file while another one holds it.
            .DefaultFileLogWriter.Close()

        End With

    End Sub
    ''' <summary>
    ''' Treats Nothing as an empty array so callers can grow arrays that start as Nothing.
    ''' </summary>
    Public Function ArrayCount(ByVal Value As System.Array) As Integer
        If IsNothing(Value) Then
            ArrayCount = 0
        Else
            ArrayCount = Value.Length
        End If
    End Function
    ''' <summary>
    ''' Copies the characters from startindex through endindex inclusive, e.g. ("abcdef", 1, 3)
    ''' gives "bcd"; if endindex is below startindex the loop never runs and the result is an empty
    ''' string.
    ''' </summary>
    Public Function InString(ByVal str As String, ByVal startindex As UInt32, ByVal endindex As UInt32) As String

        Dim value() As Char = Nothing

        For i = startindex To endindex

            ' Grows the array by one on each pass; ArrayCount returns 0 on the first pass, when
            ' value is still Nothing.
            ReDim Preserve value(ArrayCount(value))
            value(ArrayCount(value) - 1) = str.Chars(i)

        Next

        Return New String(value)

    End Function
    Public Class DynamicConfig

        Public Enum FolderType
            Root = 1
            Download
            Upload
            Log
            Images
            Scripts
            Help

        End Enum
        ''' <summary>
        ''' Raw text of the cfg file; GetValue reads from it, so it must be filled before Load runs.
        ''' </summary>
        Private Buffer As String = Nothing
        Public Property RootFolder As String
            Get
                Return _RootFolder
            End Get
            Set(ByVal value As String)
                ' Unlike the other setters this one takes any value and trims it.
                _RootFolder = value.Trim
            End Set
        End Property
        Public Property WebSite As String
            Get
                Return _WebSite
            End Get
            Set(ByVal value As String)
                ' In VB an empty string equals Nothing, so the setters ignore both and keep the
                ' current value.
                If value <> Nothing Then _WebSite = value
            End Set
        End Property
        Public Property DownloadsFolder As String
            Get
                Return _Downloads
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _Downloads = value
            End Set
        End Property
        Public Property UploadsFolder As String
            Get
                Return _Uploads
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _Uploads = value
            End Set
        End Property
        Public Property LogsFolder As String
            Get
                Return _Logs
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _Logs = value
            End Set
        End Property
        Public Property ImagesFolder As String
            Get
                Return _Images
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _Images = value
            End Set
        End Property
        Public Property ScriptsFolder As String
            Get
                Return _Scripts
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _Scripts = value
            End Set
        End Property
        Public Property FtpSite As String
            Get
                Return _FtpSite
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _FtpSite = value
            End Set
        End Property
        Public Property FtpUser As String
            Get
                Return _FtpUserName
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _FtpUserName = value
            End Set
        End Property
        Public Property FtpPass As String
            Get
                Return _FtpPassWord
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _FtpPassWord = value
            End Set
        End Property
        Public Property EmailUser As String
            Get
                Return _EmailUserName
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _EmailUserName = value
            End Set
        End Property
        Public Property EmailPass As String
            Get
                Return _EmailPassWord
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _EmailPassWord = value
            End Set
        End Property
        Public Property Email As String
            Get
                Return _Email
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _Email = value
            End Set
        End Property
        Public Property EmailSmtp As String
            Get
                Return _EmailSmtp
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _EmailSmtp = value
            End Set
        End Property
        Public Property EmailPort As String
            Get
                Return _EmailPort
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _EmailPort = value
            End Set
        End Property
        Public Property BuyLink As String
            Get
                Return _BuyLink
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _BuyLink = value
            End Set
        End Property

        Public Sub New()

            ' The file name comes from the product name in lower case with the spaces removed,
            ' e.g. "Tarot Game" gives "tarotgame.cfg". The local copy lives in the program's folder,
            ' where the download below puts it, whatever the working folder is.
            Dim sfile As String = My.Application.Info.ProductName.Replace(" ", "").ToLower & ".cfg"
            Dim sPath As String = My.Computer.FileSystem.CombinePath(My.Application.Info.DirectoryPath, sfile)

            Buffer = Nothing

            If My.Computer.FileSystem.FileExists(sPath) Then
                ' Loading first means that ServerDateFile below uses the FTP site and credentials
                ' from the local file rather than the defaults.
                Buffer = My.Computer.FileSystem.ReadAllText(sPath) : Load()
                Dim LocDate As Date = My.Computer.FileSystem.GetFileInfo(sPath).LastWriteTime

                ' When the server date can't be read, ServerDateFile returns the default Date,
                ' which is earlier than any real file time, so the local copy is kept and nothing
                ' is downloaded.
                If ServerDateFile(sfile) < LocDate Then Exit Sub

                ' The server copy is at least as new as the local one, so the local file is
                ' removed and fetched again.
                My.Computer.FileSystem.DeleteFile(sPath)

            End If

            Using myWebClient As New System.Net.WebClient
                myWebClient.UseDefaultCredentials = False
                AddHandler myWebClient.DownloadFileCompleted, AddressOf DownLoadFinish
                ' The download is asynchronous, so the constructor returns while the properties
                ' still hold the local cfg's values or the built-in defaults. They change only when DownLoadFinish runs
                ' Load. UserState carries the downloaded file's path that DownLoadFinish reads.
                myWebClient.DownloadFileAsync(New Uri(String.Format("{0}/{1}/{2}", _WebSite, _CfgFolder, sfile)), sPath, sPath)
            End Using
        End Sub

        Private Function ServerDateFile(ByVal sfile) As Date

            ' With the default fields the address is FtpSite followed by
            ' "/public_html/software/cfg/" and the cfg file name, so RootFolder and CfgFolder must
            ' start with a slash.
            Dim Request As System.Net.FtpWebRequest = DirectCast(System.Net.WebRequest.Create(String.Format("{0}{1}{2}/{3}", FtpSite, _RootFolder, _CfgFolder, sfile)), System.Net.FtpWebRequest)
            Dim sendDate As Date = Nothing
            Request.Credentials = New System.Net.NetworkCredential(_FtpUserName, _FtpPassWord)
            ' The FTP MDTM command asks the server for the file's last modification time, which
            ' the response exposes as LastModified.
            Request.Method = "MDTM"

            Try
                Using Response As System.Net.FtpWebResponse = DirectCast(Request.GetResponse(), System.Net.FtpWebResponse)
                    sendDate = Response.LastModified
                End Using
            Catch ex As System.Net.WebException
                ' Only WebException is caught; the message is shown and the default Date is
                ' returned.
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try

            Return sendDate
        End Function
        ''' <summary>
        ''' Writes the backing fields directly, bypassing the setters, so a key missing from the cfg
        ''' leaves its field as Nothing instead of keeping the default.
        ''' </summary>
        Private Sub Load()

            _WebSite = GetValue("WebSite")
            _RootFolder = GetValue("Root")
            _CfgFolder = GetValue("CfgFolder")
            _Downloads = GetValue("Downloads")
            _Uploads = GetValue("Uploads")
            _Logs = GetValue("Logs")
            _Images = GetValue("Images")
            _Scripts = GetValue("Scripts")
            _FtpSite = GetValue("FtpSite")
            _FtpUserName = GetValue("FtpUserName")
            _FtpPassWord = GetValue("FtpPassword")
            _Email = GetValue("Email")
            _EmailUserName = GetValue("EmailUserName")
            _EmailPassWord = GetValue("EmailPassword")
            _EmailSmtp = GetValue("EmailSmtp")
            _EmailPort = GetValue("EmailPort")
            _BuyLink = GetValue("BuyLink")
            _HelpFolder = GetValue("HelpFolder")

        End Sub
        Private Sub DownLoadFinish(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)

            ' On success the new file is read back through UserState and every setting is replaced
            ' by Load.
            If IsNothing(e.Error) Then
                With My.Computer.FileSystem

                    If .FileExists(CStr(e.UserState)) Then
                        Buffer = .ReadAllText(CStr(e.UserState))
                        Load()
                    End If
                End With
            ElseIf My.Computer.FileSystem.FileExists(CStr(e.UserState)) Then
                ' A failed download leaves an empty file, which the next start would read as the cfg.
                My.Computer.FileSystem.DeleteFile(CStr(e.UserState))
            End If

        End Sub

        Private _WebSite As String = "https://apps.example"
        Private _RootFolder As String = "/public_html"
        Private _Downloads As String = "/software/downloads"
        Private _Uploads As String = "/users"
        Private _CfgFolder As String = "/software/cfg"
        Private _Logs As String = "/software/logs"
        Private _Images As String = "/images"
        Private _Scripts As String = "/scripts"
        Private _FtpSite As String = "ftp://files.000webhost.com"
        Private _FtpUserName As String = "ftpuser"
        Private _FtpPassWord As String = "YOUR_FTP_PASSWORD"
        Private _Email As String = "apps@mail.example"
        Private _EmailUserName As String = "apps@mail.example"
        Private _EmailPassWord As String = "YOUR_EMAIL_PASSWORD"
        Private _EmailSmtp As String = "smtp.gmail.com"
        Private _EmailPort As String = "995"
        Private _BuyLink As String = "https://www.paypal.com/cgi-bin/webscr?cmd=_s-xclick&hosted_button_id=YOUR_BUTTON_ID"
        Private _HelpFolder As String = "/software/help"

        ''' <summary>
        ''' Builds a folder path ending in "/", e.g. Download with IsWeb gives WebSite &amp;
        ''' "/software/downloads/", and with IsWeb False gives FtpSite &amp;
        ''' "/public_html/software/downloads/" when RootFolder is not empty.
        ''' </summary>
        Public Function GetFolder(ByVal Folder As FolderType, Optional ByVal IsWeb As Boolean = True, Optional ByVal FullPath As Boolean = True, Optional sFile As String = "") As String

            Dim XFolder As String

            Select Case Folder
                Case FolderType.Root
                    XFolder = RootFolder
                    ' Root returns early, without the site prefix or the trailing slash that the
                    ' other cases get.
                    Return XFolder

                Case FolderType.Download
                    XFolder = DownloadsFolder

                Case FolderType.Upload
                    XFolder = UploadsFolder

                Case FolderType.Log
                    XFolder = LogsFolder

                Case FolderType.Images
                    XFolder = ImagesFolder

                Case FolderType.Scripts
                    XFolder = ScriptsFolder

                Case FolderType.Help
                    ' Help gets a subfolder per product, e.g. "/software/help/tarotgame" for a
                    ' product named "Tarot Game".
                    XFolder = String.Format("{0}/{1}", HelpFolder, My.Application.Info.ProductName.ToLower.Replace(" ", ""))

                Case Else
                    ' An unknown value leaves the folder as Nothing, which concatenation treats as
                    ' empty, so the result is just the prefix and "/".
                    XFolder = Nothing
            End Select

            If FullPath Then
                If IsWeb Then
                    XFolder = WebSite & XFolder
                Else
                    ' The FTP side needs the server root folder in front, while the web side does
                    ' not.
                    XFolder = FtpSite & If(IsRootFolder(), _RootFolder, "") & XFolder
                End If
            End If

            XFolder &= "/"

            Return XFolder

        End Function
        Public Property HelpFolder As String
            Get
                Return _HelpFolder
            End Get
            Set(ByVal value As String)
                If value <> Nothing Then _HelpFolder = value
            End Set
        End Property
        ''' <summary>
        ''' Default property, so an instance can be indexed directly, e.g. config(FolderType.Log),
        ''' which gives the same result as GetFolder(FolderType.Log).
        ''' </summary>
        Default ReadOnly Property FolderPath(ByVal FolderType As FolderType, Optional Web As Boolean = True, Optional FullPath As Boolean = True) As Object
            Get
                Return GetFolder(FolderType, Web, FullPath)
            End Get
        End Property
        ''' <summary>
        ''' Takes the first line whose text contains the name, ignoring case, and returns what
        ''' follows the first "=", trimmed and without double quotes; e.g. the line WebSite = "x"
        ''' gives x. It returns Nothing when no line matches.
        ''' </summary>
        Private Function GetValue(ByVal PseudoVarName As String) As String

            Dim value As String = Nothing

            ' Splitting on carriage returns alone leaves each line feed at the start of the next
            ' line; Trim removes it from the value.
            For Each line In Buffer.Split(ChrW(13))
                If line.ToLower.Contains(PseudoVarName.ToLower) Then
                    ' A matching line with no "=" makes IndexOf return -1, so the whole line is
                    ' taken.
                    value = line.Substring(line.IndexOf("=") + 1).Trim
                    value = value.Replace(ChrW(34), "")
                    Exit For
                End If
            Next

            Return value

        End Function
        Private Function IsRootFolder() As Boolean

            Return Not String.IsNullOrEmpty(_RootFolder)

        End Function
    End Class
    ''' <summary>
    ''' The parameters are ByRef, so the caller's two variables swap values.
    ''' </summary>
    Public Sub InterChange(ByRef value1 As Object, ByRef value2 As Object)
        'intercambia los valores de los objetos
        Dim temp As Object = value1
        value1 = value2
        value2 = temp
    End Sub
    Public Function CompareImage(ByVal Control1 As Control, ByVal Control2 As Control) As Integer

        ' Both controls must be PictureBoxes, or the cast throws.
        Return CompareImage(CType(Control1, PictureBox).Image, CType(Control2, PictureBox).Image)

    End Function
    ''' <summary>
    ''' Returns the share of matching pixels as a percentage from 0 to 100 after both images are
    ''' reduced to 16x16 gray; e.g. 200 equal pixels out of 256 gives 200 * 100 / 256 = 78.125,
    ''' which CInt rounds to 78.
    ''' </summary>
    Public Function CompareImage(ByVal BitMapOne As Bitmap, ByVal BitMapTwo As Bitmap) As Integer

        Dim cont As Integer = 0

        'transforma la imagen a escala de grises
        Dim ImgOne As Bitmap = ImageGrayScale(BitMapOne)
        Dim ImgTwo As Bitmap = ImageGrayScale(BitMapTwo)

        'compara uno por uno sus pixeles

        For i As UInt32 = 0 To CType(ImgOne.Width - 1, UInt32)
            ' The loops use the first image's size; both reduced copies are 16x16, so indexing
            ' into the second one stays in range.
            For j As UInt32 = 0 To CType(ImgOne.Height - 1, UInt32)

                If ImgOne.GetPixel(CInt(i), CInt(j)) = ImgTwo.GetPixel(CInt(i), CInt(j)) Then cont += 1

            Next
        Next

        'cont contiene la cantidad de pixeles iguales

        cont = CInt((cont * 100) / (ImgOne.Width * ImgOne.Height))

        ' Only the gray copies made here are disposed; the caller's bitmaps are left as they were.
        ImgOne.Dispose()
        ImgTwo.Dispose()

        My.Application.DoEvents()

        Return cont

    End Function
    ''' <summary>
    ''' Returns a new bitmap, resized to 16x16 unless Resize is False, with each pixel set to the
    ''' mean of its R, G and B values and alpha forced to 255; e.g. (30, 60, 90) becomes (60, 60,
    ''' 60). The input is not changed.
    ''' </summary>
    Public Function ImageGrayScale(ByVal BitMap As Bitmap, Optional ByVal Resize As Boolean = True) As Bitmap

        'transforma la imagen a escala de grises
        Dim ImgGray As New Bitmap(BitMap, New System.Drawing.Size(If(Resize, 16, BitMap.Width), If(Resize, 16, BitMap.Height)))

        Dim c As Color
        Dim promedio As Integer

        For i As Integer = 0 To ImgGray.Height - 1
            For j As Integer = 0 To ImgGray.Width - 1

                c = ImgGray.GetPixel(j, i)
                ' CInt on the first channel makes the sum an Integer, so adding three values up to
                ' 255 can't overflow a Byte.
                promedio = CInt((CInt(c.R) + c.G + c.B) / 3)
                ImgGray.SetPixel(j, i, Color.FromArgb(255, promedio, promedio, promedio))

            Next
        Next

        My.Application.DoEvents()

        Return ImgGray

    End Function
    Public Function ConvertToByteArray(ByVal imagen As Image) As Byte()

        ' The encode runs on the thread pool, but Result blocks the caller until the PNG bytes are
        ' ready.
        Return Task.Run(Function()

                            Using ms As New MemoryStream()
                                imagen.Save(ms, ImageFormat.Png)
                                Return ms.ToArray
                            End Using

                        End Function).Result

    End Function
    Public Function ByteArrayToImage(Imagen As Byte()) As Image

        Dim imgres As Image = Nothing

        ' When decoding fails, the error is logged and the lambda returns Nothing, so the caller
        ' gets Nothing instead of an exception.
        Dim imgTask = Task.Run(Function()

                                   imgres = Nothing

                                   Try
                                       ' The stream stays open: an Image needs its stream for as
                                       ' long as it lives.
                                       Return Image.FromStream(New MemoryStream(Imagen))
                                   Catch ex As Exception
                                       ErrorLog(ex)
                                   End Try

                               End Function)

        imgres = imgTask.Result

        Return imgres

    End Function
    ''' <summary>
    ''' Scales the image to width by height in a temporary bitmap, then returns its PNG bytes; the
    ''' bitmap is disposed once the bytes have been produced.
    ''' </summary>
    Public Function RedimImage(ByVal Imagen As Image, width As Integer, height As Integer) As Byte()

        Using bitm As New Bitmap(Imagen, New System.Drawing.Size(width, height))

            Return CType(ConvertToByteArray(bitm).Clone, Byte())

        End Using

    End Function

End Module
