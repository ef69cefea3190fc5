''' <summary>
''' Paints a 1-based row number into each grid row's header, widening the header column to fit it,
''' and colours the review-count cell orange when it holds a count other than "0" or blank, light
''' green otherwise.
''' </summary>
Public Class FormTMReport

    Private Sub DataGridViewTMReport_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridViewTMReport.RowPostPaint
        Dim strRowNumber As String
        strRowNumber = (e.RowIndex + 1).ToString()
        Dim sizeF As SizeF = e.Graphics.MeasureString(strRowNumber, Font)

        ' The header only grows, keeping 20 pixels of padding; a 14-pixel-wide number needs at
        ' least 34.
        If (DataGridViewTMReport.RowHeadersWidth < CInt(sizeF.Width + 20)) Then
            DataGridViewTMReport.RowHeadersWidth = CInt(sizeF.Width + 20)
        End If

        Dim textBrush As Brush = SystemBrushes.ControlText

        e.Graphics.DrawString(strRowNumber, Font, textBrush, e.RowBounds.Location.X + 15, e.RowBounds.Location.Y + ((e.RowBounds.Height - sizeF.Height) / 2))

        Dim row As DataGridViewRow = DataGridViewTMReport.Rows(e.RowIndex)
        ' Both "0" and an empty value count as no reviews and get green.
        If row.Cells("TMReportNbReview").Value <> "0" And row.Cells("TMReportNbReview").Value <> "" Then
            row.Cells("TMReportNbReview").Style.BackColor = Color.Orange
        Else
            row.Cells("TMReportNbReview").Style.BackColor = Color.LightGreen
        End If
    End Sub

End Class
