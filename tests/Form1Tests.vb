Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports Xunit

' Form1 reads from the working folder, so its tests stay in one class and run one at a time.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Captured when the test class is constructed, so Dispose can put the process back in its
    ''' original working folder after each test.
    ''' </summary>
    Private ReadOnly home As String = Environment.CurrentDirectory
    Private ReadOnly sjis As Encoding = Encoding.GetEncoding("Shift_JIS")
    ''' <summary>
    ''' Stays Nothing in tests that never call MakeFolder, so Dispose has nothing to delete.
    ''' </summary>
    Private folder As String

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The working folder is restored before the recursive delete, so the process is no longer
        ' inside the folder being removed.
        Environment.CurrentDirectory = home
        If folder IsNot Nothing Then Directory.Delete(folder, True)
    End Sub

    ' Makes a temporary working folder with homuntalk.ini and, under img/, square images: name, side, name, side...
    Private Sub MakeFolder(ini As String, ParamArray images() As Object)
        folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(folder, "img"))
        File.WriteAllText(Path.Combine(folder, "homuntalk.ini"), ini, sjis)
        ' Images come in name and side pairs. For example, ("lif.gif", 11, "bg.png", 12) saves an
        ' 11-pixel square and a 12-pixel square. An odd count fails at images(i + 1).
        For i = 0 To images.Length - 1 Step 2
            Using bmp As New Bitmap(CInt(images(i + 1)), CInt(images(i + 1)))
                bmp.Save(Path.Combine(folder, "img", images(i)))
            End Using
        Next
        ' The working folder is switched last, so every file already exists when a test creates
        ' Form1.
        Environment.CurrentDirectory = folder
    End Sub

    Private Shared Sub Pump(milliseconds As Integer)
        ' Pumping the message loop lets the form's timer ticks run on this thread while the test
        ' waits. The 20 ms sleep keeps the loop from spinning.
        Dim until = DateTime.Now.AddMilliseconds(milliseconds)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ' Shows Form1 in the working folder and checks the widths of its picture and background.
    Private Shared Sub AssertShows(picture As Integer, background As Integer)
        Using f As New Form1
            f.Show()
            ' Each image has its own side length, so comparing widths shows which file was loaded.
            Assert.Equal(picture, f.PictureBox1.Image.Width)
            Assert.Equal(background, f.PictureBox1.BackgroundImage.Width)
        End Using
    End Sub

    <Fact>
    Public Sub ProgramFormOpensWithItsResourcesAndShippedFiles()
        ' Runs from the build output folder, so Form1 uses its embedded resources and the shipped
        ' files.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Using f As New Form1
            Assert.Equal(New Size(330, 100), f.PictureBox1.Image.Size)
            f.Show()
            Assert.True(f.Visible)
            Assert.Equal("ほむTALK", f.Text)
            Assert.NotNull(f.PictureBox1.BackgroundImage)
        End Using
    End Sub

    <Theory>
    <InlineData("バニルミルト", "vanilmirth.gif")>
    <InlineData("フィーリル", "filir.gif")>
    <InlineData("アミストル", "amistr.gif")>
    <InlineData("リーフ", "lif.gif")>
    Public Sub CompanionNameShowsItsGifOverTheBackground(name As String, gif As String)
        MakeFolder(name & vbCrLf & "bg.png", gif, 11, "bg.png", 12)
        AssertShows(11, 12)
    End Sub

    <Fact>
    Public Sub LastPairWinsAndAnImageFileNameLoadsFromImg()
        MakeFolder("リーフ" & vbCrLf & "bg1.png" & vbCrLf & "mine.png" & vbCrLf & "bg2.png",
                   "lif.gif", 11, "bg1.png", 12, "mine.png", 13, "bg2.png", 14)
        ' The last pair of lines decides the result. "mine.png" is not a companion name, so its
        ' 13-pixel image loads from img/. The background is then bg2.png at 14 pixels.
        AssertShows(13, 14)
    End Sub

    <Fact>
    Public Sub TimerWaitsForMessageFileThenShowsTheWholeMessageAndKeepsItWhenTheFileIsEmptied()
        MakeFolder("リーフ" & vbCrLf & "bg.png", "lif.gif", 11, "bg.png", 12)
        Dim message = "こんにちは" & vbCrLf & "ご主人様"
        Using f As New Form1
            f.Show()
            Dim box = f.TextBox1
            ' The first wait lets the timer tick while message.txt is still missing.
            Pump(1000)
            File.WriteAllText("message.txt", message, sjis)
            Pump(1500)
            Assert.Equal(message, box.Text)
            ' The caret sits at the end of the text: 5 + 2 + 4 = 11 characters.
            Assert.Equal(message.Length, box.SelectionStart)
            File.WriteAllText("message.txt", "", sjis)
            Pump(1500)
            Assert.Equal(message, box.Text)
        End Using
    End Sub
End Class
