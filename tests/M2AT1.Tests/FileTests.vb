Imports System.IO

''' <summary>New, Save and Open, offline.</summary>
Public Class FileTests

    ''' <summary>
    ''' Creates a new, empty folder under the temp path, named with a GUID in its 32-digit N form,
    ''' so every call gives a folder no other test has used; the folder is left in place afterwards.
    ''' </summary>
    Friend Shared Function Folder() As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "m2at1-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(path)
        Return path
    End Function

    <Fact>
    Public Sub NewPutsTheModelDefaultsBack()
        Using app As New App()
            ' Starting offline with model 120 makes the expected values below that model's
            ' defaults: after New, parameter cell (1,7) goes from 123 back to 600, and point cell
            ' (2,1) goes from 5.0 back to 32.0.
            app.StartOffline("120: IBM2A16x32")
            app.Run(Sub()
                        App.Forms.Main_Form.DataGridView1.Item(1, 7).Value = "123"
                        App.Forms.Main_Form.DataGridView2.Item(2, 1).Value = "5.0"
                    End Sub)
            app.Post(Sub() App.Forms.Main_Form.New_Data.PerformClick())
            ' New asks about saving first; answering No skips the save dialog and goes straight to
            ' the reset, which ends with "Completed."
            Assert.Equal("Save the data?", app.Dialog("No"))
            Assert.Equal("Completed.", app.Dialog("OK"))
            Assert.Equal("600", app.Cell(Function() App.Forms.Main_Form.DataGridView1, 1, 7))
            Assert.Equal("32.0", app.Cell(Function() App.Forms.Main_Form.DataGridView2, 2, 1))
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesTheCsvAndOpenReadsItBack()
        Dim dir = Folder()
        Using app As New App()
            app.StartOffline("101: IBM2A5x20")
            app.Run(Sub()
                        App.Forms.Main_Form.DataGridView1.Item(1, 15).Value = "55"
                        App.Forms.Main_Form.DataGridView2.Item(2, 0).Value = "12.5"
                    End Sub)
            app.Post(Sub() App.Forms.Main_Form.Data_Save.PerformClick())
            Assert.Equal("Save the data?", app.Dialog("Yes"))
            ' The name is given without an extension, yet the read below opens points.csv, so Save
            ' adds the .csv itself.
            app.FileDialog(Function() App.Forms.Main_Form.SaveFileDialog1, Path.Combine(dir, "points"))
            Assert.Equal("Completed.", app.Dialog("OK"))

            Dim lines = File.ReadAllLines(Path.Combine(dir, "points.csv"))
            ' The layout, as asserted, is an iB-Move header, then one line per point (P0, P1),
            ' then PRM lines with PRMn at index n + 3. Row 15 of the parameter grid is written as
            ' PRM44, so grid rows and PRM numbers differ.
            Assert.Equal(59, lines.Length)
            Assert.Equal("iB-Move,,,,,,,,,", lines(0))
            Assert.Equal("P0=,D,12.5,30,30,30,,,,", lines(1))
            Assert.Equal("P1=,D,20.0,30,30,30,,,,", lines(2))
            Assert.Equal("PRM0=,101,,,,,,,,", lines(3))
            Assert.Equal("PRM4=,**,,,,,,,,", lines(7))
            Assert.Equal("PRM44=,55,,,,,,,,", lines(47))

            app.Run(Sub()
                        ' The model, parameter and point cells are all changed before Open, so
                        ' each check below passes only if the file's values were loaded.
                        App.Forms.Main_Form.PRM0_Text.SelectedItem = "121: IBM2A16x48"
                        App.Forms.Main_Form.DataGridView1.Item(1, 15).Value = "1"
                        App.Forms.Main_Form.DataGridView2.Item(2, 0).Value = "0.0"
                    End Sub)
            app.Post(Sub() App.Forms.Main_Form.Data_Open.PerformClick())
            Assert.Equal("Save the data?", app.Dialog("No"))
            app.FileDialog(Function() App.Forms.Main_Form.OpenFileDialog1, Path.Combine(dir, "points.csv"))
            Assert.Equal("Completed.", app.Dialog("OK"))
            Assert.Equal("55", app.Cell(Function() App.Forms.Main_Form.DataGridView1, 1, 15))
            Assert.Equal("12.5", app.Cell(Function() App.Forms.Main_Form.DataGridView2, 2, 0))
            Assert.Equal("101: IBM2A5x20", app.Run(Function() App.Forms.Main_Form.PRM0_Text.Text))
            ' This range cell follows the model read from the file (101), not model 121 chosen
            ' above.
            Assert.Equal("-100 - 100", app.Cell(Function() App.Forms.Main_Form.DataGridView1, 2, 5))
        End Using
    End Sub

    <Fact>
    Public Sub OpenRefusesAFileWithoutTheHeader()
        Dim file = Path.Combine(Folder(), "other.csv")
        ' This file has a point line but lacks the iB-Move header line that Save writes first.
        ' Open refuses it, and P0 keeps mode D instead of the file's H.
        IO.File.WriteAllText(file, "P0=,H,1.0,2,3,4,5,,," & vbCrLf)
        Using app As New App()
            app.StartOffline()
            app.Post(Sub() App.Forms.Main_Form.Data_Open.PerformClick())
            Assert.Equal("Save the data?", app.Dialog("No"))
            app.FileDialog(Function() App.Forms.Main_Form.OpenFileDialog1, file)
            Assert.Equal("Can't be opened.", app.Dialog("OK"))
            Assert.Equal("D", app.Cell(Function() App.Forms.Main_Form.DataGridView2, 1, 0))

            ' An empty file fails while it is read; the next Open can still open its file.
            Dim empty = Path.Combine(Folder(), "empty.csv")
            ' An empty file gives the read-failure message rather than the refusal. Running both
            ' names through the same loop shows that the failed read leaves Open working for the
            ' next file.
            IO.File.WriteAllText(empty, "")
            For Each name In {empty, file}
                app.Post(Sub() App.Forms.Main_Form.Data_Open.PerformClick())
                Assert.Equal("Save the data?", app.Dialog("No"))
                app.FileDialog(Function() App.Forms.Main_Form.OpenFileDialog1, name)
                Assert.Equal(If(name = empty, "File may be opened, check the file.", "Can't be opened."), app.Dialog("OK"))
            Next
        End Using
    End Sub
End Class
