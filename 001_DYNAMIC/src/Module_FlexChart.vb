' Exports a chart control as an image in one of two ways. It can render the chart at its current
' size into a bitmap, put that on the clipboard and show a confirmation message. It can also save
' the chart to a file chosen in a save dialog.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Imaging

Module Module_FlexChart
    Friend Sub ChartCopy(FlexChart As Chart)
        Dim bmp As New Bitmap(FlexChart.Width, FlexChart.Height)
        FlexChart.DrawToBitmap(bmp, New Rectangle(0, 0, FlexChart.Width, FlexChart.Height))
        SafeSetImageToClipboard(bmp)
        MessageBox.Show(ax.ir(51000), ax.ir(51051))
    End Sub

    Public Sub ChartSaveImageAs(ByVal flexChart As Chart)
        Using saveDialog As New SaveFileDialog()
            saveDialog.Filter = ax.ir(51067)
            If saveDialog.ShowDialog() = DialogResult.OK Then
                ' PNG is the default. The lowercased extension is compared with the three format
                ' strings below, and any other extension, or none, keeps PNG.
                Dim imgFormat As ImageFormat = ImageFormat.Png
                Select Case IO.Path.GetExtension(saveDialog.FileName).ToLower()
                    Case ax.ir(51122) : imgFormat = ImageFormat.Jpeg
                    Case ax.ir(51797) : imgFormat = ImageFormat.Bmp
                    Case ax.ir(51792) : imgFormat = ImageFormat.Gif
                End Select
                flexChart.SaveImage(saveDialog.FileName, imgFormat)
            End If
        End Using
    End Sub
End Module
