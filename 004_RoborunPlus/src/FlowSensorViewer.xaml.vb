' Displays an embedded STL flow sensor model in a WPF viewport and orients it. The constructor
' loads the model, computes its pivot center and applies the base orientation through Rotate.
' Later calls to Rotate rebuild the whole transform around that same center.
Imports System.IO
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Media3D
Imports HelixToolkit.Wpf

Public Class FlowSensorViewer
    Inherits UserControl

    Dim currentModel As Model3D
    Dim centerPoint As Point3D
    Public Sub New()
	
        ' This call is required by the designer.
        InitializeComponent()

        Dim reader = New StLReader()

        reader.DefaultMaterial = New DiffuseMaterial(New SolidColorBrush(Color.FromArgb(255, 240, 240, 240)))

        currentModel = reader.Read(New MemoryStream(My.Resources.FlowSensor))

        ' Half the bounding box size per axis, e.g. a 40x20x10 model gives (20,10,5); every
        ' rotation pivots here.
        centerPoint = New Point3D(currentModel.Bounds.SizeX / 2, currentModel.Bounds.SizeY / 2, currentModel.Bounds.SizeZ / 2)
        Rotate(0, 0, 0)
        Dim modelViz As New ModelVisual3D()
        modelViz.Content = currentModel
        viewPort3d.Children.Add(modelViz)

        viewPort3d.Camera.LookDirection = New Vector3D(1, 0, 0)
    End Sub

    ''' <summary>
    ''' Angles are thousandths of a degree (roll 15000 gives 15 degrees); each call builds a new
    ''' group, so calls do not accumulate, and the two fixed -90 turns come first.
    ''' </summary>
    Friend Sub Rotate(ByVal roll As Integer, ByVal pitch As Integer, ByVal yaw As Integer)
        Dim trans3dg As New Transform3DGroup()
        trans3dg.Children.Add(New RotateTransform3D(New AxisAngleRotation3D(New Vector3D(1, 0, 0), -90), centerPoint))
        trans3dg.Children.Add(New RotateTransform3D(New AxisAngleRotation3D(New Vector3D(0, 0, 1), -90), centerPoint))
        If roll <> 0 Then
            trans3dg.Children.Add(New RotateTransform3D(New AxisAngleRotation3D(New Vector3D(0, 1, 0), roll / 1000), centerPoint))
        End If
        If pitch <> 0 Then
            trans3dg.Children.Add(New RotateTransform3D(New AxisAngleRotation3D(New Vector3D(1, 0, 0), -pitch / 1000), centerPoint))
        End If
        If yaw <> 0 Then
            trans3dg.Children.Add(New RotateTransform3D(New AxisAngleRotation3D(New Vector3D(0, 0, 1), yaw / 1000), centerPoint))
        End If

        currentModel.Transform = trans3dg
    End Sub
End Class
