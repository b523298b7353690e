Imports System.Runtime.CompilerServices

''' <summary>
''' Draggable lets the user move a control with the mouse: press, move, release. The form's own
''' MouseUp handlers then act on where the control was dropped.
''' </summary>
Public Module ControlExtensions
    ''' <summary>
    ''' Stores the press point of each control in its own coordinates. An entry exists only between
    ''' a left press and the release, and moves happen only while it exists.
    ''' </summary>
    Private g_dicGrabPoints As New Dictionary(Of Control, Point)

    <Extension()>
    Public Sub Draggable(ByVal ctrl As Control, ByVal blnEnable As Boolean)
        ' Removing first means enabling twice never attaches the handlers twice, and False simply
        ' detaches them.
        RemoveHandler ctrl.MouseDown, AddressOf DragControl_MouseDown
        RemoveHandler ctrl.MouseMove, AddressOf DragControl_MouseMove
        RemoveHandler ctrl.MouseUp, AddressOf DragControl_MouseUp
        If blnEnable Then
            AddHandler ctrl.MouseDown, AddressOf DragControl_MouseDown
            AddHandler ctrl.MouseMove, AddressOf DragControl_MouseMove
            AddHandler ctrl.MouseUp, AddressOf DragControl_MouseUp
        End If
    End Sub

    Private Sub DragControl_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            g_dicGrabPoints(CType(sender, Control)) = e.Location
            CType(sender, Control).BringToFront()
        End If
    End Sub

    Private Sub DragControl_MouseMove(sender As Object, e As MouseEventArgs)
        Dim ctrl As Control = CType(sender, Control)
        If g_dicGrabPoints.ContainsKey(ctrl) Then
            ' Worked example: grabbed at (10,5) with the mouse now at (14,8), the control shifts
            ' right 4 and down 3.
            ctrl.Location = New Point(ctrl.Left + e.X - g_dicGrabPoints(ctrl).X, ctrl.Top + e.Y - g_dicGrabPoints(ctrl).Y)
        End If
    End Sub

    Private Sub DragControl_MouseUp(sender As Object, e As MouseEventArgs)
        ' Runs on release of any button; removing a missing key does nothing.
        g_dicGrabPoints.Remove(CType(sender, Control))
    End Sub
End Module
