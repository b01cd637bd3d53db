''' <summary>
''' Picture viewer for the tables and charts under Tables: the caller shows the form, then puts a
''' bitmap in PictureBox1. The picture box sizes itself to the image inside a scrolling panel.
''' </summary>
Public Class ShowPicture1

End Class
