Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Starts the program's main form and works it as a user would.</summary>
Module TestApp

    ''' <summary>Creates and shows Form1, as the program does, and acknowledges the not-licensed notice.</summary>
    Public Function StartForm1(Optional ByRef notice As List(Of String) = Nothing) As Form1
        Dim frm As New Form1
        Using d As New Dialogs()
            frm.Show()
            notice = d.Texts
        End Using
        Return frm
    End Function

    ''' <summary>Calls Form1's own ParseTextFile, which the licence keeps the Load File button from reaching.</summary>
    Public Sub ParseTextFile(ByVal frm As Form1, ByVal sFileName As String)
        GetType(Form1).GetMethod("ParseTextFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {sFileName})
    End Sub

    ''' <summary>Raises a control's own event (Click, DoubleClick, LinkClicked) through its On... method.</summary>
    Public Sub Raise(ByVal ctl As Control, ByVal sMethod As String, ByVal e As EventArgs)
        ctl.GetType().GetMethod(sMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    ''' <summary>Writes the lines to data.csv in a new folder and returns its path.</summary>
    Public Function WriteData(ByVal ParamArray lines As String()) As String
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "evsolar-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir)
        Dim sFile As String = Path.Combine(sDir, "data.csv")
        File.WriteAllLines(sFile, lines)
        Return sFile
    End Function

    ''' <summary>The grid's cells in one row, from the first column to the last.</summary>
    Public Function GridRow(ByVal frm As Form1, ByVal iRow As Integer) As String()
        Return frm.gridResults.Rows(iRow).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray()
    End Function

    ''' <summary>Loads the file with Export Results checked, answers the file name "out", and returns
    ''' the exported lines, the header first, split into fields.</summary>
    Public Function ExportRows(ByVal frm As Form1, ByVal sFile As String) As String()()
        frm.chkExport.Checked = True
        Using d As New Dialogs(Sub(f)
                                   f.Controls.OfType(Of TextBox).First().Text = "out"
                                   f.DialogResult = DialogResult.OK
                               End Sub)
            ParseTextFile(frm, sFile)
        End Using
        Dim lines As String() = File.ReadAllLines(Path.Combine(Path.GetDirectoryName(sFile), "out.txt"))
        Return lines.Select(Function(l) l.Split(ControlChars.Tab)).ToArray()
    End Function

End Module
