' Loads a picture and background named in homuntalk.ini on startup, then polls message.txt and
' shows its text. Each pair of lines in the ini is an image name and a background file under img/.
' A timer compares message.txt's modification time with the last one it read and reloads the text
' box only when that time changes.
Imports System.IO
Imports System.Drawing

Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim FILE_NAME As String = "homuntalk.ini"

        Dim reader As StreamReader
        ' Shift_JIS decoding is what lets the names below match.
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        reader = New StreamReader(FILE_NAME, enc)

        Try
            ' Each pass reads one pair of lines, and later pairs overwrite earlier ones, so the
            ' last pair decides what is shown.
            While Not reader.EndOfStream
                Dim imageName As String = reader.ReadLine()
                Dim bgName As String = reader.ReadLine()

                Dim bg As Image = Bitmap.FromFile("img/" & bgName)

                ' Four known names map to fixed GIFs, and any other name is used directly as a
                ' file name under img/.
                If imageName = "バニルミルト" Then
                    PictureBox1.Image = Bitmap.FromFile("img/vanilmirth.gif")
                    PictureBox1.BackgroundImage = bg

                ElseIf imageName = "フィーリル" Then
                    PictureBox1.Image = Bitmap.FromFile("img/filir.gif")
                    PictureBox1.BackgroundImage = bg

                ElseIf imageName = "アミストル" Then
                    PictureBox1.Image = Bitmap.FromFile("img/amistr.gif")
                    PictureBox1.BackgroundImage = bg

                ElseIf imageName = "リーフ" Then
                    PictureBox1.Image = Bitmap.FromFile("img/lif.gif")
                    PictureBox1.BackgroundImage = bg

                Else
                    PictureBox1.Image = Bitmap.FromFile("img/" & imageName)
                    PictureBox1.BackgroundImage = bg

                End If

            End While

        Finally
            reader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Runs every 500 ms and replaces the whole text when message.txt has changed.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim FILE_NAME As String = "message.txt"

        ' Static keeps the value between ticks, and it starts at the DateTime default, so the
        ' first tick reads the file.
        Static lastTime As DateTime

        Dim reader As StreamReader
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        Try
            Dim time As DateTime = FileDateTime(FILE_NAME)

            If time = lastTime Then
                Exit Sub
            End If

            reader = New StreamReader(FILE_NAME, enc)

            While Not reader.EndOfStream
                TextBox1.Text = reader.ReadToEnd()
                ' Moving the caret to the end before ScrollToCaret keeps the newest text in view.
                TextBox1.SelectionStart = TextBox1.Text.Length
                TextBox1.Focus()
                TextBox1.ScrollToCaret()

            End While

            reader.Close()

            ' This is updated only after a successful read, so a failed read leaves the old time
            ' and the next tick tries again.
            lastTime = time

        Catch ex As Exception

        End Try

    End Sub
End Class
