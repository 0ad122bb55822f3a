' Sets up the map control when the window loads, choosing the Google map provider and left-button
' dragging.
Imports GMap.NET.MapProviders
Imports GMap.NET
Imports GMap.NET.WindowsForms
Public Class Form2
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        carte.ShowCenter = False
        carte.MapProvider = GMapProviders.GoogleMap


        carte.DragButton = Windows.Forms.MouseButtons.Left
        carte.MouseWheelZoomEnabled = True
        ' These limits and zoom 14 replace the designer's zoom values of 2 and 0.
        carte.MinZoom = 5
        carte.MaxZoom = 100
        carte.Zoom = 14

    End Sub
End Class
