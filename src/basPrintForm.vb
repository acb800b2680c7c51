Module basPrintForm

    Private Declare Auto Function BitBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr, _
    ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, _
    ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, _
    ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean

    Public Const SRCCOPY As Integer = &HCC0020

    ''' <summary>
    ''' Shared with the PrintPage handler, which reads it; after PrintForm returns it still refers
    ''' to a disposed bitmap.
    ''' </summary>
    Public memoryImage As Bitmap

    Public Sub PrintForm(ByVal frm As Form)

        '     Call the CaptureControl function, passing the form being printed  
        '     Then, use the Drawimage method of the default PrintDocument object 
        '     to draw the image onto the page being printed.

        memoryImage = CaptureControl(frm)
        Try
            '    print the document
            With New Drawing.Printing.PrintDocument
                ' HasMorePages is never set, so exactly one page prints.
                AddHandler .PrintPage, AddressOf PrintDocument1_PrintPage
                .Print()
            End With
        Finally
            ' Print raises the page events before it returns, so the image is no longer needed
            ' here, whether or not printing succeeded.
            memoryImage.Dispose()
        End Try

    End Sub

    Public Function CaptureControl(ByVal ctrl As Control) As Bitmap
        ' Create a graphics image in memory the same size as the control (here, form).
        Dim g As System.Drawing.Graphics = ctrl.CreateGraphics()
        ' Only the client area is captured, without title bar or borders; a zero-size area, such
        ' as a minimized form, makes this throw.
        Dim bmp As New Bitmap(ctrl.ClientRectangle.Width, ctrl.ClientRectangle.Height, g)
        Dim mg As Graphics = Graphics.FromImage(bmp)
        '
        '    When the BitBlt function copies each pixel of the destination bitmap, 
        '    it passes the source and destination pixels to a raster-operation (ROP) code
        ' 
        '    Obtain the device context handles to the media containing the 
        '    source and destination images.
        Dim hDCSrc As IntPtr = g.GetHdc
        Dim hDCDest As IntPtr = mg.GetHdc

        BitBlt(hDCDest, 0, 0, bmp.Width, bmp.Height, hDCSrc, 0, 0, SRCCOPY)

        ' Release the device context handles obtained by a previous call
        g.ReleaseHdc(hDCSrc)
        mg.ReleaseHdc(hDCDest)

        ' Both device context handles are released before their Graphics objects are disposed, as
        ' GetHdc requires.
        mg.Dispose()
        g.Dispose()

        Return bmp              ' Return the bitmap of the form

    End Function

    '   Draws the image in memory onto the page; handler added to PrintPage in this module. 
    Public Sub PrintDocument1_PrintPage(ByVal sender As Object, _
                    ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        e.Graphics.DrawImage(memoryImage, 80, 80)

    End Sub
End Module
