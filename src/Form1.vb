' Lets the user pick a save file, reads two little-endian 32-bit values at fixed offsets into the
' skills and Tech spinners, and writes the spinner values back to those same offsets. The chosen
' path is kept in filepath, so Button1 must load a file before Button2 can write, and Button2
' stops while filepath is Nothing.
Imports PackageIO

Public Class Form1

    Dim filepath As String

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim filedialog As New OpenFileDialog
        filedialog.Title = "open Autosave"

        If filedialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            filepath = filedialog.FileName
        Else
            Exit Sub
        End If

        readfile()
    End Sub

    Friend Sub setNumericValue(ByVal field As NumericUpDown, ByVal value As Integer)
        ' Clamps into the control's range, since setting NumericUpDown.Value outside
        ' Minimum..Maximum throws; with Maximum 100, a stored 250 shows as 100.
        field.Value = If(value > field.Maximum, field.Maximum, If(value < field.Minimum, field.Minimum, value))
    End Sub

    Private Sub readfile()
        ' Starting at Nothing lets the Finally close only a reader that actually opened.
        Dim f As Reader = Nothing
        Try
            f = New Reader(filepath, Endian.Little, 0, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            f.Position = &HE104
            ' A stored value above Integer.MaxValue makes CInt overflow before clamping, which
            ' lands in the Catch.
            setNumericValue(skills, CInt(f.ReadUInt32))
            f.Position = &HE108
            setNumericValue(Tech, CInt(f.ReadUInt32))

        Catch ex As Exception
            MessageBox.Show("Could not Read save" & vbCrLf & ex.Message, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If f IsNot Nothing Then f.Close(True, False)
        End Try

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Try

            If filepath Is Nothing Then MessageBox.Show("Load a file First !", "No file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub

            ' FileMode.Open requires an existing file, and only the bytes at the two offsets are
            ' overwritten.
            Dim F As New Writer(filepath, Endian.Little, 0, IO.FileMode.Open, IO.FileAccess.Write, IO.FileShare.ReadWrite)

            F.Position = &HE104
            ' CUInt throws on a negative spinner value, which the Catch reports.
            F.WriteUInt32(CUInt(skills.Value))

            F.Position = &HE108
            F.WriteUInt32(CUInt(Tech.Value))

            F.Flush()
            F.Close(True, True)
            MessageBox.Show("gamesave successfully modded", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)


        Catch ex As Exception
            MessageBox.Show("unable to save file" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Process.Start("www.360haven.com")

    End Sub

End Class
