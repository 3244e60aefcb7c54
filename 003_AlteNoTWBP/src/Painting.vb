''' <summary>
''' Painting shared by TWBPTabs, TabBar, Tab and NewTabButton.
''' </summary>
Module Painting

    ''' <summary>
    ''' Fills the element's edges in the colour, each edge as wide as its width; 0 leaves it out.
    ''' </summary>
    Sub drawElementBorder(ByVal graphics As Graphics, ByVal element As Control, ByVal colour As TWBPColour, ByVal leftWidth As Integer, ByVal rightWidth As Integer, ByVal topWidth As Integer, ByVal bottomWidth As Integer)

        Using brush As New SolidBrush(colour.Colour)
            graphics.FillRectangle(brush, 0, 0, leftWidth, element.Height)
            graphics.FillRectangle(brush, element.Width - rightWidth, 0, rightWidth, element.Height)
            graphics.FillRectangle(brush, 0, 0, element.Width, topWidth)
            graphics.FillRectangle(brush, 0, element.Height - bottomWidth, element.Width, bottomWidth)
        End Using

    End Sub

    Sub drawGradient(ByVal graphics As Graphics, ByVal element As Control, ByVal topColour As TWBPColour, ByVal bottomColour As TWBPColour, ByVal mode As Drawing2D.LinearGradientMode)

        ' A brush cannot be made for an empty rectangle.
        If element.Width < 1 Or element.Height < 1 Then Exit Sub

        Using brush As New Drawing2D.LinearGradientBrush(element.ClientRectangle, topColour.Colour, bottomColour.Colour, mode)
            graphics.FillRectangle(brush, element.ClientRectangle)
        End Using

    End Sub

    ''' <summary>
    ''' White on dark colours, black on light ones, for text and the plain plus and cross.
    ''' </summary>
    Function contrastColour(ByVal background As Color) As Color

        Return If(background.GetBrightness() > 0.5, Color.Black, Color.White)

    End Function

End Module
