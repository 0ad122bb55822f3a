' Stand-in for the GMap.NET map control (GMap.NET.Core and GMap.NET.WindowsForms), which the
' package registry does not serve. It holds only the types and members that DRATETIA uses. No
' tiles are downloaded and no map is rendered: the control paints a plain background and draws its
' routes and markers at their Web Mercator positions around Position, at the given Zoom.
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace GMap.NET
    Public Structure PointLatLng
        Public Property Lat As Double
        Public Property Lng As Double

        Public Sub New(lat As Double, lng As Double)
            Me.Lat = lat
            Me.Lng = lng
        End Sub
    End Structure

    Public Enum MouseWheelZoomType
        MousePositionAndCenter
        MousePositionWithoutCenter
        ViewCenter
    End Enum
End Namespace

Namespace GMap.NET.MapProviders
    Public Class GMapProvider
        Public ReadOnly Property Name As String
        Public ReadOnly Property Background As Color

        Friend Sub New(name As String, background As Color)
            Me.Name = name
            Me.Background = background
        End Sub
    End Class

    Public Class GMapProviders
        Public Shared ReadOnly GoogleMap As New GMapProvider("GoogleMap", Color.FromArgb(236, 232, 220))
        Public Shared ReadOnly GoogleSatelliteMap As New GMapProvider("GoogleSatelliteMap", Color.FromArgb(52, 70, 44))
    End Class
End Namespace

Namespace GMap.NET.WindowsForms
    Public Enum HelperLineOptions
        DontShow
        ShowAlways
        ShowOnModifierKey
    End Enum

    Public Enum ScaleModes
        [Integer]
        Fractional
    End Enum

    Public Enum MarkerTooltipMode
        OnMouseOver
        Never
        Always
    End Enum

    Public Class GMapToolTip
        Public Property Fill As Brush = Brushes.White
        Public Property Foreground As Brush = Brushes.Black
        Public Property Stroke As Pen = Pens.Gray
    End Class

    Public MustInherit Class GMapMarker
        Public Property Position As PointLatLng
        Public Property ToolTipText As String
        Public Property ToolTip As New GMapToolTip()
        Public Property ToolTipMode As MarkerTooltipMode = MarkerTooltipMode.OnMouseOver
        Public Property Tag As Object

        Protected Sub New(position As PointLatLng)
            Me.Position = position
        End Sub

        ''' <summary>Draws the marker centred on the given pixel.</summary>
        Public MustOverride Sub OnRender(g As Graphics, centre As Point)
    End Class

    Public Class GMapRoute
        Public ReadOnly Property Name As String
        Public ReadOnly Property Points As New List(Of PointLatLng)
        Public Property Stroke As New Pen(Color.MidnightBlue, 3)

        Public Sub New(points As IEnumerable(Of PointLatLng), name As String)
            Me.Points.AddRange(points)
            Me.Name = name
        End Sub

        ''' <summary>Length of the route in kilometres, summed over its great-circle segments.</summary>
        Public ReadOnly Property Distance As Double
            Get
                Dim total As Double = 0
                For k As Integer = 1 To Points.Count - 1
                    Dim lat1 = Points(k - 1).Lat * Math.PI / 180, lat2 = Points(k).Lat * Math.PI / 180
                    Dim dLat = lat2 - lat1, dLng = (Points(k).Lng - Points(k - 1).Lng) * Math.PI / 180
                    Dim a = Math.Sin(dLat / 2) ^ 2 + Math.Cos(lat1) * Math.Cos(lat2) * Math.Sin(dLng / 2) ^ 2
                    total += 2 * 6371.0088 * Math.Asin(Math.Min(1, Math.Sqrt(a)))
                Next
                Return total
            End Get
        End Property
    End Class

    Public Class GMapOverlay
        Public ReadOnly Property Id As String
        Public ReadOnly Property Markers As New ObservableCollection(Of GMapMarker)
        Public ReadOnly Property Routes As New ObservableCollection(Of GMapRoute)
        Friend Property Control As GMapControl

        Public Sub New(id As String)
            Me.Id = id
            AddHandler Markers.CollectionChanged, Sub() Control?.Invalidate()
            AddHandler Routes.CollectionChanged, Sub() Control?.Invalidate()
        End Sub
    End Class

    Public Class GMapControl
        Inherits UserControl

        Private _position As PointLatLng
        Private _zoom As Double
        Private _provider As MapProviders.GMapProvider = MapProviders.GMapProviders.GoogleMap

        Public ReadOnly Property Overlays As New ObservableCollection(Of GMapOverlay)
        Public Property Bearing As Single
        Public Property CanDragMap As Boolean
        Public Property EmptyTileColor As Color
        Public Property GrayScaleMode As Boolean
        Public Property HelperLineOption As HelperLineOptions
        Public Property LevelsKeepInMemory As Integer
        Public Property MarkersEnabled As Boolean = True
        Public Property MaxZoom As Integer
        Public Property MinZoom As Integer
        Public Property MouseWheelZoomEnabled As Boolean
        Public Property MouseWheelZoomType As MouseWheelZoomType
        Public Property NegativeMode As Boolean
        Public Property PolygonsEnabled As Boolean
        Public Property RetryLoadTile As Integer
        Public Property RoutesEnabled As Boolean = True
        Public Property ScaleMode As ScaleModes
        Public Property SelectedAreaFillColor As Color
        Public Property ShowTileGridLines As Boolean
        Public Property ShowCenter As Boolean
        Public Property DragButton As MouseButtons

        Public Sub New()
            DoubleBuffered = True
            AddHandler Overlays.CollectionChanged,
                Sub(s, e)
                    If e.NewItems IsNot Nothing Then
                        For Each o As GMapOverlay In e.NewItems
                            o.Control = Me
                        Next
                    End If
                    Invalidate()
                End Sub
        End Sub

        Public Property Position As PointLatLng
            Get
                Return _position
            End Get
            Set(value As PointLatLng)
                _position = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Zoom is stored exactly as given and never clamped to MinZoom and MaxZoom, unlike
        ''' GMap.NET, whose control keeps Zoom within those bounds.
        ''' </summary>
        Public Property Zoom As Double
            Get
                Return _zoom
            End Get
            Set(value As Double)
                _zoom = value
                Invalidate()
            End Set
        End Property

        Public Property MapProvider As MapProviders.GMapProvider
            Get
                Return _provider
            End Get
            Set(value As MapProviders.GMapProvider)
                _provider = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Pixel of a point in this control, by the Web Mercator projection.</summary>
        Public Function FromLatLngToLocal(p As PointLatLng) As Point
            Dim worldPx = 256 * 2 ^ _zoom
            Dim project = Function(q As PointLatLng)
                              Dim s = Math.Sin(Math.Max(-85.0511, Math.Min(85.0511, q.Lat)) * Math.PI / 180)
                              Return New PointF(CSng((q.Lng + 180) / 360 * worldPx),
                                                CSng((0.5 - Math.Log((1 + s) / (1 - s)) / (4 * Math.PI)) * worldPx))
                          End Function
            Dim a = project(p), c = project(_position)
            Return New Point(CInt(a.X - c.X) + Width \ 2, CInt(a.Y - c.Y) + Height \ 2)
        End Function

        ''' <summary>
        ''' Bearing, GrayScaleMode and NegativeMode have no effect on painting here, unlike
        ''' GMap.NET, which rotates the map by Bearing and recolours it in the grayscale and
        ''' negative modes.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(_provider.Background)
            For Each o In Overlays
                If RoutesEnabled Then
                    For Each r In o.Routes
                        If r.Points.Count > 1 Then e.Graphics.DrawLines(r.Stroke, r.Points.Select(AddressOf FromLatLngToLocal).ToArray())
                    Next
                End If
                If MarkersEnabled Then
                    For Each m In o.Markers
                        Dim px = FromLatLngToLocal(m.Position)
                        m.OnRender(e.Graphics, px)
                        ' Only markers in Always mode get a tooltip here; OnMouseOver tooltips
                        ' never appear, unlike GMap.NET, which shows them while the pointer is
                        ' over the marker.
                        If m.ToolTipMode = MarkerTooltipMode.Always AndAlso Not String.IsNullOrEmpty(m.ToolTipText) Then
                            Dim size = e.Graphics.MeasureString(m.ToolTipText, Font)
                            Dim box As New RectangleF(px.X + 8, px.Y - size.Height - 8, size.Width + 4, size.Height + 4)
                            e.Graphics.FillRectangle(m.ToolTip.Fill, box)
                            e.Graphics.DrawRectangle(m.ToolTip.Stroke, box.X, box.Y, box.Width, box.Height)
                            e.Graphics.DrawString(m.ToolTipText, Font, m.ToolTip.Foreground, box.X + 2, box.Y + 2)
                        End If
                    Next
                End If
            Next
            MyBase.OnPaint(e)
        End Sub
    End Class
End Namespace

Namespace GMap.NET.WindowsForms.Markers
    Public Enum GMarkerGoogleType
        black_small
        blue_pushpin
        green_pushpin
        red_pushpin
        yellow_pushpin
    End Enum

    Public Class GMarkerGoogle
        Inherits GMapMarker

        Public ReadOnly Property Type As GMarkerGoogleType

        Public Sub New(p As PointLatLng, type As GMarkerGoogleType)
            MyBase.New(p)
            Me.Type = type
        End Sub

        ''' <summary>
        ''' The marker is a plain filled circle in the colour named by the type, black_small giving
        ''' Black at radius 4 and the pushpins radius 7, where GMap.NET draws a bitmap icon for each
        ''' type.
        ''' </summary>
        Public Overrides Sub OnRender(g As Graphics, centre As Point)
            Dim name = Type.ToString()
            Dim colour = Color.FromName(Char.ToUpper(name(0)) & name.Substring(1, name.IndexOf("_"c) - 1))
            Dim r = If(Type = GMarkerGoogleType.black_small, 4, 7)
            Using b As New SolidBrush(colour)
                g.FillEllipse(b, centre.X - r, centre.Y - r, 2 * r, 2 * r)
            End Using
            g.DrawEllipse(Pens.Black, centre.X - r, centre.Y - r, 2 * r, 2 * r)
        End Sub
    End Class
End Namespace
