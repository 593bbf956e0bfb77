Imports System.Reflection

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

    Protected Function ShowForm() As Form1
        Form = New Form1()
        Form.Show()
        Application.DoEvents()
        Return Form
    End Function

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
