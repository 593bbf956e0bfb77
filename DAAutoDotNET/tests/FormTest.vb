Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs each test in a new empty current folder, where Form1 reads and writes OPCSample.ini, and
''' shows Form1 there as the program shows it.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Private ReadOnly previousFolder As String = Directory.GetCurrentDirectory()
    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Protected Form As Form1

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        Directory.SetCurrentDirectory(Folder)
    End Sub

    ''' <summary>Shows Form1 with the UI thread's context that Application.Run gives it.</summary>
    Protected Function ShowForm() As Form1
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Form = New Form1()
        Form.Show()
        Application.DoEvents()
        Return Form
    End Function

    ''' <summary>Connects to a device of this test's own, at this update rate.</summary>
    Protected Sub Connect(updateRate As String)
        ShowForm()
        Form.txtSvrName.Text = "Test." & Path.GetFileName(Folder)
        Form.txtUpdateRate.Text = updateRate
        Form.btnConnect.PerformClick()
    End Sub

    ''' <summary>Pumps messages, and with them the server's events, until done or the time is up.</summary>
    Protected Sub PumpUntil(done As Func(Of Boolean), Optional seconds As Double = 5)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do Until done() OrElse Date.Now > deadline
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>One column of the 8 rows: txtItemName, txtValue, txtTime or txtQuality.</summary>
    Protected Function Column(name As String) As TextBox()
        Return CType(GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form), TextBox())
    End Function

    Protected Function Texts(name As String) As String()
        Return Array.ConvertAll(Column(name), Function(box) box.Text)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing AndAlso Not Form.IsDisposed Then Form.Close()
        Directory.SetCurrentDirectory(previousFolder)
        Directory.Delete(Folder, True)
    End Sub
End Class
