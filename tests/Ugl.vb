Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Writes UGL files for the tests into one folder and shows them in the program's form.
''' </summary>
Friend Module Ugl

    Friend Const Schlüssel As String = "HKEY_CURRENT_USER\Software\ALVEDOR Informationssysteme GmbH\bnwin\garriLix"
    Friend ReadOnly Ordner As String = System.IO.Directory.CreateDirectory(System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName())).FullName

    ''' <summary>
    ''' Lets the test, run as root, act as another user for a while, since root may list any folder.
    ''' </summary>
    Friend Declare Function seteuid Lib "libc" (uid As Integer) As Integer

    ''' <summary>
    ''' One fixed-column record, 200 characters wide: the code, then pairs of column and text.
    ''' </summary>
    Friend Function Satz(code As String, ParamArray felder() As Object) As String
        Dim zeile As New System.Text.StringBuilder(code.PadRight(200))
        For i As Integer = 0 To felder.Length - 1 Step 2
            Dim text As String = felder(i + 1)
            zeile.Remove(felder(i) - 1, text.Length).Insert(felder(i) - 1, text)
        Next
        Return zeile.ToString()
    End Function

    ''' <summary>
    ''' Writes the records into Ordner as one file, CRLF after each; returns its full path.
    ''' </summary>
    Friend Function Datei(name As String, ParamArray zeilen() As String) As String
        Dim pfad As String = System.IO.Path.Combine(Ordner, name)
        System.IO.File.WriteAllText(pfad, String.Concat(zeilen.Select(Function(z) z & vbCrLf)), System.Text.Encoding.GetEncoding(437))
        Return pfad
    End Function

    ''' <summary>
    ''' An order of version 04.00 with a POA, POT, POZ and END line.
    ''' </summary>
    Friend Function Auftrag() As String
        Return Datei("auftrag.ugl",
            Satz("KOP", 4, "K100", 14, "L200", 24, "AN", 26, "ANF-1", 41, "Baustelle Nord", 91, "VG-7", 106, "20261224", 114, "EUR", 117, "04.00", 122, "Herr Meier", 162, "20261201"),
            Satz("ADR", 4, "Firma A", 34, "Zweig B", 64, "Abt C", 94, "Hauptstr. 1", 127, "12345", 133, "Berlin"),
            Satz("ADR", 4, "Firma Z"),
            Satz("POA", 4, "0000000001", 14, "0000000010", 24, "ART-1", 39, "00000012500", 50, "Kabel", 90, "NYM 3x1,5", 130, "00000012345", 141, "2", 142, "00000002500", 153, "01000", 163, "LV1", 181, "A", 182, "U", 183, "J", 184, "M", 188, "B"),
            Satz("POT", 4, "0000000001", 14, "0000000010", 24, "Info eins", 64, "Info zwei", 104, "Info drei", 144, "LV2"),
            Satz("POZ", 4, "0000000001", 14, "0000000010", 24, "CU", 26, "DEL 150", 106, "00000015000", 117, "00000000420"),
            Satz("END", 4, "Ende1", 44, "Ende2", 84, "Ende3", 124, "Ende4"))
    End Function

    ''' <summary>
    ''' Shows Form1 on Ordner as the saved folder, lists the folder again (the test host's own
    ''' arguments send Form1_Load elsewhere) and selects the file as a user would.
    ''' </summary>
    Friend Function Zeige(name As String) As Form1
        Registry.SetValue(Schlüssel, "LetzterPfad", Ordner)
        Dim f As New Form1()
        f.Show()
        Application.DoEvents()
        Liste(f, Ordner)
        Wähle(f, name)
        Return f
    End Function

    ''' <summary>
    ''' Lists a folder in the form, as the "..." button does with the folder its dialog returns.
    ''' </summary>
    Friend Sub Liste(f As Form1, pfad As String)
        f.tbUglPfad.Text = pfad
        GetType(Form1).GetMethod("LeseDateien", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
    End Sub

    Friend Sub Wähle(f As Form1, name As String)
        f.lbDateien.SelectedItem = name
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The grid's shown text of one cell, by row and column name.
    ''' </summary>
    Friend Function Zelle(f As Form1, zeile As Integer, spalte As String) As String
        Return CStr(f.dgvPositionsdaten.Rows(zeile).Cells(spalte).FormattedValue)
    End Function

End Module

''' <summary>
''' Closes each message box that opens while it lives and keeps its title, so that no test waits
''' on a dialog.
''' </summary>
Friend Class Dialoge
    Implements IDisposable

    Friend ReadOnly Titel As New List(Of String)
    Private WithEvents Uhr As New Timer With {.Interval = 100}

    Friend Sub New()
        Uhr.Start()
    End Sub

    Private Sub Uhr_Tick(sender As Object, e As EventArgs) Handles Uhr.Tick
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) Not TypeOf f Is Form1).ToList()
            Titel.Add(dialog.Text)
            dialog.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Uhr.Dispose()
    End Sub

End Class
