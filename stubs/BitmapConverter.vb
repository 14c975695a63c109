' Stand-in for OpenCvSharp.Extensions.BitmapConverter (the OpenCvSharp4.Extensions package is not served):
' ToBitmap copies the pixels of an 8-bit Mat with 1, 3 or 4 channels into a new Bitmap.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace Global.OpenCvSharp.Extensions

    Public NotInheritable Class BitmapConverter

        Public Shared Function ToBitmap(src As Mat) As Bitmap
            Dim format As PixelFormat
            Select Case src.Channels()
                Case 1
                    format = PixelFormat.Format8bppIndexed
                Case 3
                    format = PixelFormat.Format24bppRgb
                Case 4
                    format = PixelFormat.Format32bppArgb
                Case Else
                    Throw New ArgumentException("Number of channels must be 1, 3 or 4.", "src")
            End Select
            If src.Depth() <> MatType.CV_8U Then
                Throw New ArgumentException("Depth of the image must be CV_8U.", "src")
            End If

            Dim dst As New Bitmap(src.Width, src.Height, format)
            If format = PixelFormat.Format8bppIndexed Then
                Dim palette As ColorPalette = dst.Palette
                For i As Integer = 0 To 255
                    palette.Entries(i) = Color.FromArgb(i, i, i)
                Next
                dst.Palette = palette
            End If

            Dim data As BitmapData = dst.LockBits(New Rectangle(0, 0, src.Width, src.Height), ImageLockMode.WriteOnly, format)
            Try
                Dim rowBytes As Integer = src.Width * src.Channels()
                Dim row(rowBytes - 1) As Byte
                Dim srcStep As Long = src.Step()
                For y As Integer = 0 To src.Height - 1
                    Marshal.Copy(New IntPtr(src.Data.ToInt64() + y * srcStep), row, 0, rowBytes)
                    Marshal.Copy(row, 0, New IntPtr(data.Scan0.ToInt64() + y * data.Stride), rowBytes)
                Next
            Finally
                dst.UnlockBits(data)
            End Try
            Return dst
        End Function

    End Class

End Namespace
