''' <summary>
''' Scales a container's controls with it. FindAllControls records each control's bounds as
''' fractions of its parent's client area and its font size as a fraction of the parent's height,
''' for the controls inside those controls too. ResizeAllControls applies them to the new sizes.
''' </summary>
Public Class Resizer
    Private Structure ControlInfo
        Public bounds As RectangleF
        Public fontSize As Single
    End Structure

    Private _controls As New Dictionary(Of Control, ControlInfo)

    Public Sub FindAllControls(container As Control)
        Dim size As Size = container.ClientSize
        For Each ctl As Control In container.Controls
            Dim info As New ControlInfo
            info.bounds = New RectangleF(ctl.Left / size.Width, ctl.Top / size.Height, ctl.Width / size.Width, ctl.Height / size.Height)
            info.fontSize = ctl.Font.Size / size.Height
            _controls(ctl) = info
            FindAllControls(ctl)
        Next
    End Sub

    Public Sub ResizeAllControls(container As Control)
        Dim size As Size = container.ClientSize
        For Each ctl As Control In container.Controls
            If _controls.ContainsKey(ctl) Then
                Dim info As ControlInfo = _controls(ctl)
                ctl.Bounds = Rectangle.Round(New RectangleF(info.bounds.X * size.Width, info.bounds.Y * size.Height, info.bounds.Width * size.Width, info.bounds.Height * size.Height))
                ' A container squeezed to nothing keeps the last font, as a font can't be 0 points.
                If info.fontSize * size.Height > 0 Then
                    ctl.Font = New Font(ctl.Font.FontFamily, info.fontSize * size.Height, ctl.Font.Style, ctl.Font.Unit)
                End If
                ResizeAllControls(ctl)
            End If
        Next
    End Sub
End Class
