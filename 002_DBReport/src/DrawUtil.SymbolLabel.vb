Partial Public Class DrawUtil

    ''' <summary>
    ''' Draws the symbol centred on tmpPointF in a box twice its Size (points, turned into device
    ''' units by the DPI) each way, and hands that box back through tmpRect, also for ShapeID None,
    ''' which draws nothing. A filled symbol is filled with its Brush, an unfilled bolder one with
    ''' white, and a bolder one is outlined with its Pen. The crosses are drawn with the Pen.
    ''' </summary>
    Public Sub DrawDataSymbol(ByVal tmpGraphics As Graphics, ByVal tmpPointF As PointF, ByVal tmpDataSymbol As DrawUtil.DataSymbol, ByRef tmpRect As Rectangle)
        Dim tmpWidth As Single
        Dim tmpHeight As Single
        Dim tmpPath As New Drawing2D.GraphicsPath
        Dim bCross As Boolean = False

        With tmpDataSymbol
            tmpWidth = .Size * tmpGraphics.DpiX / 72
            tmpHeight = .Size * tmpGraphics.DpiY / 72
            tmpRect = New Rectangle(tmpPointF.X - tmpWidth, tmpPointF.Y - tmpHeight, tmpWidth * 2, tmpHeight * 2)

            Select Case .ShapeID
                Case DrawUtil.DataSymbolShapeID.Circle
                    tmpPath.AddEllipse(tmpRect)
                Case DrawUtil.DataSymbolShapeID.Square
                    tmpPath.AddRectangle(tmpRect)
                Case DrawUtil.DataSymbolShapeID.Triangle
                    tmpPath.AddPolygon(New PointF() {New PointF(tmpPointF.X, tmpRect.Top), _
                                                     New PointF(tmpRect.Right, tmpRect.Bottom), _
                                                     New PointF(tmpRect.Left, tmpRect.Bottom)})
                Case DrawUtil.DataSymbolShapeID.Diamond
                    tmpPath.AddPolygon(New PointF() {New PointF(tmpPointF.X, tmpRect.Top), _
                                                     New PointF(tmpRect.Right, tmpPointF.Y), _
                                                     New PointF(tmpPointF.X, tmpRect.Bottom), _
                                                     New PointF(tmpRect.Left, tmpPointF.Y)})
                Case DrawUtil.DataSymbolShapeID.CircleAndCross
                    tmpPath.AddEllipse(tmpRect)
                    bCross = True
                Case DrawUtil.DataSymbolShapeID.SquareAndcross
                    tmpPath.AddRectangle(tmpRect)
                    bCross = True
                Case DrawUtil.DataSymbolShapeID.Hexagon
                    tmpPath.AddPolygon(New PointF() {New PointF(tmpRect.Left, tmpPointF.Y), _
                                                     New PointF(tmpPointF.X - tmpWidth / 2, tmpRect.Top), _
                                                     New PointF(tmpPointF.X + tmpWidth / 2, tmpRect.Top), _
                                                     New PointF(tmpRect.Right, tmpPointF.Y), _
                                                     New PointF(tmpPointF.X + tmpWidth / 2, tmpRect.Bottom), _
                                                     New PointF(tmpPointF.X - tmpWidth / 2, tmpRect.Bottom)})
                Case DrawUtil.DataSymbolShapeID.Cross
                    bCross = True
                Case Else
                    Exit Sub
            End Select

            If tmpPath.PointCount > 0 Then
                If .bFill Then
                    tmpGraphics.FillPath(.Brush, tmpPath)
                ElseIf .bBolder Then
                    tmpGraphics.FillPath(Brushes.White, tmpPath)
                End If
                If .bBolder Then
                    tmpGraphics.DrawPath(.Pen, tmpPath)
                End If
            End If
            If bCross Then
                tmpGraphics.DrawLine(.Pen, tmpRect.Left, tmpPointF.Y, tmpRect.Right, tmpPointF.Y)
                tmpGraphics.DrawLine(.Pen, tmpPointF.X, tmpRect.Top, tmpPointF.X, tmpRect.Bottom)
            End If
        End With
    End Sub

    Partial Public Class Label
        Public Enum LabelAlignEnum
            Left = 1
            Center = 2
            Right = 3
        End Enum

        ''' <summary>
        ''' Draws the formatted text tmpOffsetY below the top of tmpRect, placed across it by
        ''' Alignment (Center and Right as named, anything else at the left edge), turned by Angle
        ''' about its own centre, and moves tmpOffsetY down by the height the text then takes. Lines
        ''' of a multi-line text share the alignment. Empty text draws nothing and leaves the offset.
        ''' </summary>
        Public Sub DrawLabelInRectangle(ByVal tmpGraphics As Graphics, ByVal tmpRect As Rectangle, ByRef tmpOffsetY As Double)
            Dim tmpText As String
            Dim tmpSizeF As SizeF
            Dim tmpRadian As Double
            Dim tmpWidth As Double
            Dim tmpHeight As Double
            Dim tmpLeft As Double
            Dim tmpState As Drawing2D.GraphicsState
            Dim tmpStringFormat As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)

            tmpText = Me.GetFormattedText()
            If tmpText.Length = 0 Then Exit Sub
            tmpSizeF = Me.MeasureTextSizeF(tmpGraphics)
            ' The box the turned text takes: 90 or 270 degrees swap its width and height.
            tmpRadian = Me.Angle * Math.PI / 180
            tmpWidth = Math.Abs(tmpSizeF.Width * Math.Cos(tmpRadian)) + Math.Abs(tmpSizeF.Height * Math.Sin(tmpRadian))
            tmpHeight = Math.Abs(tmpSizeF.Width * Math.Sin(tmpRadian)) + Math.Abs(tmpSizeF.Height * Math.Cos(tmpRadian))

            Select Case Me.Alignment
                Case LabelAlignEnum.Center
                    tmpLeft = tmpRect.Left + (tmpRect.Width - tmpWidth) / 2
                    tmpStringFormat.Alignment = System.Drawing.StringAlignment.Center
                Case LabelAlignEnum.Right
                    tmpLeft = tmpRect.Right - tmpWidth
                    tmpStringFormat.Alignment = System.Drawing.StringAlignment.Far
                Case Else
                    tmpLeft = tmpRect.Left
            End Select

            tmpState = tmpGraphics.Save()
            tmpGraphics.TranslateTransform(tmpLeft + tmpWidth / 2, tmpRect.Top + tmpOffsetY + tmpHeight / 2)
            If Me.Angle <> 0 Then
                tmpGraphics.RotateTransform(Me.Angle)
            End If
            tmpGraphics.DrawString(tmpText, Me.Font, Me.Brush, _
                                   New RectangleF(-tmpSizeF.Width / 2, -tmpSizeF.Height / 2, tmpSizeF.Width, tmpSizeF.Height), _
                                   tmpStringFormat)
            tmpGraphics.Restore(tmpState)

            tmpOffsetY = tmpOffsetY + tmpHeight
        End Sub
    End Class

End Class
