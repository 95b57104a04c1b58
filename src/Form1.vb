''' <summary>
''' Loads a mesh file into OrigOBJ, runs polygon tessellation on a clone of it held in ProcessedOBJ,
''' and saves that result, showing polygon and vertex counts before and after. Tessellate does
''' nothing until a file is opened, and Save does nothing until tessellation has run.
''' </summary>
Public Class Form1

    Private OrigOBJ, ProcessedOBJ As Stuff.OBJ

    Private Sub btnOpen_Click(sender As System.Object, e As System.EventArgs) Handles btnOpen.Click
        If OpenDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            OrigOBJ = New Stuff.OBJ(OpenDlg.FileName)
            lbInputPolys.Text = OrigOBJ.PolyList.Count
            lbInputVerts.Text = OrigOBJ.VertexList.Count
        End If
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        If Not (ProcessedOBJ Is Nothing) Then
            If SaveDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ProcessedOBJ.Save(SaveDlg.FileName)
            End If
        End If
    End Sub

    Private Sub btnTesselate_Click(sender As System.Object, e As System.EventArgs) Handles btnTesselate.Click
        If Not (OrigOBJ Is Nothing) Then
            ' Each click rebuilds ProcessedOBJ from OrigOBJ rather than from the previous
            ' tessellated result.
            ProcessedOBJ = OrigOBJ.Clone
            ProcessedOBJ.TesselatePolygons(nuMinSize.Value, nuMaxIter.Value)
            lbOutputPolys.Text = ProcessedOBJ.PolyList.Count
            lbOutputVerts.Text = ProcessedOBJ.VertexList.Count
        End If
    End Sub

End Class
