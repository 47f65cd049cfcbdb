' Shows or clears the search-cancelled message on the search status label and loads an annex PDF
' into the selected tab's viewer. The annex PDF's path is built from the Annex and Filename cells
' of the selected grid row under gPath\Annexes.
Imports C1.Win.C1Command
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ComponentModel.LicenseManager
Imports dtSearchNET
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports SMSLBL
Imports Infragistics.Win

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Friend Sub ShowSearchCancelledLabel()
        Try
            lblSearchStatus.Text = "Search Cancelled - Try to refine your keyword selection or unselect some Advanced Options if searches take too long"
            ' DoEvents processes pending window messages so the new label text paints immediately.
            Application.DoEvents()
            cmdDoSearch.Text = "Search"
            cmdDoSearch.Enabled = True
        Catch e As Exception
            'suppress errors
        End Try
    End Sub

    Friend Sub HideSearchCancelledLabel()
        Try
            lblSearchStatus.Text = ""
        Catch e As Exception
            'suppress errors
        End Try
    End Sub

    Private Sub OpenAnnexPDF(ByRef objUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        Try
            Dim tmpViewer As AxXpdfViewer.AxXpdfViewer = GetViewer(tabMain.SelectedTab)

            ' Only an exact single-row selection opens a file; zero or several selected rows do
            ' nothing.
            If objUltraGrid.Selected.Rows.Count = 1 Then
                Dim sAnnex, sFN As String
                sAnnex = objUltraGrid.Selected.Rows(0).Cells("Annex").Value()
                ' Codes other than A, B or C pass through unchanged as the folder name; for
                ' example "B" yields gPath\Annexes\Part B Bridge\ plus the filename.
                Select Case sAnnex
                    Case "A"
                        sAnnex = "Part A Comm"
                    Case "B"
                        sAnnex = "Part B Bridge"
                    Case "C"
                        sAnnex = "Part C Emergency"
                End Select
                sFN = objUltraGrid.Selected.Rows(0).Cells("Filename").Value()
                ' When the selected tab has no viewer, nothing is loaded.
                If Not tmpViewer Is Nothing Then
                    tmpViewer.loadFile(gPath & "\Annexes\" & sAnnex & "\" & sFN)
                    UpdatePageNumber(tmpViewer)
                End If
            End If
        Catch e As Exception
            MsgBox("Error in OpenAnnexPDF" & ControlChars.NewLine & e.Message, MsgBoxStyle.Information)
        End Try
    End Sub
End Class
