Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.CompilerServices
Imports Xunit

' One window and one FTP folder at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The stand-in FTP server's folder (FTP_ROOT/images, as stubs/standins.sh exports it), the window's
''' controls by name, and a user's answers to the window's dialogs.
''' </summary>
Module TestKit
    Public ReadOnly Images As String = Path.Combine(Environment.GetEnvironmentVariable("FTP_ROOT"), "images")

    ''' <summary>
    ''' Replaces the server's images with one 128 KiB JPEG for each time, named and dated by it.
    ''' </summary>
    Public Sub Serve(ParamArray times() As DateTime)
        If Directory.Exists(Images) Then Directory.Delete(Images, True)
        Directory.CreateDirectory(Images)
        For Each t In times
            Dim jpg As String = Path.Combine(Images, Name(t))
            Using ms As New MemoryStream, bmp As New Bitmap(32, 24)
                bmp.Save(ms, ImageFormat.Jpeg)
                ms.SetLength(131072)
                File.WriteAllBytes(jpg, ms.ToArray())
            End Using
            File.SetLastWriteTime(jpg, t)
        Next
    End Sub

    ''' <summary>
    ''' Eight images, 1 MB in all: two the day before yesterday, three yesterday, three today.
    ''' </summary>
    Public Sub ServeSample()
        Serve(Day(-2, 8), Day(-2, 12), Day(-1, 8), Day(-1, 12), Day(-1, 16), Day(0, 0, 1), Day(0, 0, 2), Day(0, 0, 3))
    End Sub

    Public Function Day(ByVal days As Integer, ByVal hour As Integer, Optional ByVal second As Integer = 0) As DateTime
        Return Date.Today.AddDays(days).AddHours(hour).AddSeconds(second)
    End Function

    Public Function Name(ByVal t As DateTime) As String
        Return t.ToString("yyyy-MM-dd_HHmmss") & ".jpg"
    End Function

    Public Function Remote() As String()
        Return Directory.GetFiles(Images).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n).ToArray()
    End Function

    Public Function Open() As frmMain
        Dim f As New frmMain
        f.Show()
        Return f
    End Function

    <Extension()>
    Public Function Ctl(Of T As Control)(ByVal f As Form, ByVal controlName As String) As T
        Return CType(f.Controls.Find(controlName, True)(0), T)
    End Function

    <Extension()>
    Public Function Items(ByVal f As Form, ByVal listName As String) As String()
        Return f.Ctl(Of ListBox)(listName).Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
    End Function

    ''' <summary>
    ''' Answers the next dialogs in turn: each reply is a button's caption, or "caption|text" to type
    ''' the text into the dialog's box first.
    ''' </summary>
    Public Sub Answer(ParamArray replies() As String)
        Dim queue As New Queue(Of String)(replies)
        Dim answered As Form = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(d) Not TypeOf d Is frmMain AndAlso d IsNot answered)
                If dialog Is Nothing Then Return
                answered = dialog
                Dim reply() As String = queue.Dequeue().Split("|"c)
                If queue.Count = 0 Then timer.Stop()
                If reply.Length > 1 Then dialog.Controls.OfType(Of TextBox).First().Text = reply(1)
                dialog.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = reply(0)).PerformClick()
            End Sub
        timer.Start()
    End Sub
End Module
