' A form that opens the shared connections on load and, when Finish is clicked, runs
' CreatePatchDataSet on a new ClassGSTBillSeriesPatch, then shows Done, reporting any error
' through SharedMethods.DisplayError.
Imports Logic.NET.Shared
Imports Logic.NET.Global.NetClass

Public Class FrmCreateBillSeriesGSTPatch

    Private WithEvents ObjClassGSTPatch As ClassGSTBillSeriesPatch
    Private WithEvents _FrmAccountSearchList As Logic.NET.SearchForms.ClassUIAccountSelection


    Private Sub FrmCreateGSTPatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SharedMethods.OpenConnections()
        Catch ex As Exception
            SharedMethods.DisplayError(ex)
        End Try
    End Sub

   
    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' A new instance is made on each click, so nothing from an earlier run is reused.
            ObjClassGSTPatch = New ClassGSTBillSeriesPatch
            ObjClassGSTPatch.CreatePatchDataSet()
            MsgBox("Done")
        Catch ex As Exception
            SharedMethods.DisplayError(ex)
        Finally
            ' Sits in Finally, so the wait cursor is restored even when the patch throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
