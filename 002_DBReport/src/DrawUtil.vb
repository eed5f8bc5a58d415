''' <summary>
''' Drawing helpers for report text and chart symbols. Label holds a text with its format and type:
''' GetFormattedText expands literal "\n" into lines and formats each line, and MeasureTextSizeF
''' measures that formatted result line by line. TextBlock stacks a caption and text-line labels,
''' with GetSizeF sizing them plus padding and DrawTextBlockInRectangle drawing the lines. Band
''' groups three blocks with their rectangles. DrawTextInRect centres a string in a rectangle at 0,
''' 90, 180 or 270 degrees, and DataSymbol with DataSymbolShapeID describes plot markers.
''' </summary>
Public Class DrawUtil
    Public Class DataSymbolShapeID
        ''' <summary>
        ''' These integer codes are what DataSymbol.ShapeID stores.
        ''' </summary>
        Public Const None As Integer = 0
        Public Const Circle As Integer = 1
        Public Const Square As Integer = 2
        Public Const Triangle As Integer = 3
        Public Const Diamond As Integer = 4
        Public Const CircleAndCross As Integer = 5
        Public Const SquareAndcross As Integer = 6
        Public Const Hexagon As Integer = 7
        Public Const Cross As Integer = 8
    End Class

    Public Class DataSymbol
        Public ShapeID As Integer
        Public Size As Integer
        Public bBolder As Boolean
        Public bFill As Boolean
        Public Pen As New Pen(Color.Black, 1)
        Public Brush As New SolidBrush(Color.Black)

        ''' <summary>
        ''' A new symbol defaults to a filled, bold circle of size 2 drawn with a black pen and
        ''' brush.
        ''' </summary>
        Sub New()
            With Me
                .ShapeID = DrawUtil.DataSymbolShapeID.Circle
                .Size = 2
                .bBolder = True
                .bFill = True
            End With
        End Sub

        ''' <summary>
        ''' Value fields are copied, but Pen and Brush are assigned by reference. The copy and the
        ''' original therefore share them, and disposing or changing one affects the other.
        ''' </summary>
        Public Function CopyTo() As DrawUtil.DataSymbol
            Dim tmpDataSymbol As New DrawUtil.DataSymbol
            With tmpDataSymbol
                .ShapeID = Me.ShapeID
                .Size = Me.Size
                .bBolder = Me.bBolder
                .bFill = Me.bFill
                .Pen = Me.Pen
                .Brush = Me.Brush
            End With
            CopyTo = tmpDataSymbol
        End Function


    End Class

    Public Class Label
        Public Text As String = Space(0)
        Public MacroText As String = Space(0)
        Public Font As New Font("Arial", 10, FontStyle.Bold)
        Public Brush As New SolidBrush(Color.Black)
        Public Alignment As Integer = 0
        ''' <summary>
        ''' Applies only when TextType is DATETIME or NUMERIC. A literal "\n" in it becomes a line
        ''' break, just as in Text.
        ''' </summary>
        Public FormatStyle As String = "#0.#0"
        Public TextType As String = Space(0)
        Public Angle As Single = 0.0
        ''' <summary>
        ''' CopyTo doesn't set this, so copies start with an empty rectangle.
        ''' </summary>
        Public rectText As Rectangle

        ''' <summary>
        ''' Font and Brush are cloned, so the copy owns its own GDI+ objects.
        ''' </summary>
        Public Function CopyTo() As DrawUtil.Label
            Dim tmpLabel As New DrawUtil.Label
            With tmpLabel
                .Text = Me.Text
                .MacroText = Me.MacroText
                .Font = CType(Me.Font.Clone, Font)
                .Brush = CType(Me.Brush.Clone, SolidBrush)
                .Alignment = Me.Alignment
                .FormatStyle = Me.FormatStyle
                .TextType = Me.TextType
                .Angle = Me.Angle
            End With

            CopyTo = tmpLabel
        End Function

        Public Function GetFormattedText() As String
            Dim aText() As String
            Dim sValue As String

            If IsNothing(Text) Then
                GetFormattedText = Space(0)
            ElseIf Text.Length = 0 Then
                GetFormattedText = Space(0)
            Else
                Dim tmpText As String
                ' The two-character sequence backslash-n written in the text is treated as a line
                ' break, and the lines are formatted separately.
                tmpText = Replace(Text, "\n", vbCrLf)
                aText = Split(tmpText, vbCrLf)

                Dim tmpFormat As String
                tmpFormat = Replace(Me.FormatStyle, "\n", vbCrLf)
                Dim txLine As String
                Dim txValue As String
                Dim tmpText2 As String
                tmpText2 = Space(0)
                Dim sText As String
                For Each txLine In aText
                    txValue = txLine
                    ' The type match ignores case. CDate throws on a line that isn't a date, while
                    ' Val turns non-numeric text into 0. Any other TextType keeps each line as
                    ' written.
                    Select Case UCase(Me.TextType)
                        Case "DATETIME"
                            If (FormatStyle.Length > 0) Then
                                txValue = Format(CDate(txLine), tmpFormat)
                            End If
                        Case "NUMERIC"
                            If FormatStyle.Length > 0 Then
                                ' For example, the line "3.14159" with the default "#0.#0" becomes
                                ' "3.14".
                                txValue = Format(Val(txLine), tmpFormat)
                            End If
                    End Select

                    ' Lines are rejoined with CRLF. While the result is still empty, the next
                    ' value is taken without a separator, so empty leading lines disappear.
                    If tmpText2.Length = 0 Then
                        tmpText2 = txValue
                    Else
                        tmpText2 = tmpText2 & vbCrLf & txValue
                    End If
                Next
                GetFormattedText = tmpText2
            End If

        End Function

        Public Function MeasureTextSizeF(ByVal tmpGraphics As Graphics) As SizeF
            Dim aText() As String
            Dim tmpText As String
            Dim tmpSizeF As New SizeF
            Dim tmpSizeFLabel As New SizeF
            If IsNothing(Text) Then
                MeasureTextSizeF = New SizeF(0.0, 0.0)
            ElseIf Text.Length = 0 Then
                MeasureTextSizeF = New SizeF(0.0, 0.0)
            Else
                tmpText = Me.GetFormattedText()
                If Text.Length = 0 Then
                    MeasureTextSizeF = New SizeF(0.0, 0.0)
                Else
                    ' Multi-line text takes the widest line and the sum of the line heights. For
                    ' example, lines of 40x15 and 60x15 give 60x30.
                    If InStr(tmpText, vbCrLf) = 0 Then
                        tmpSizeF = TextRenderer.MeasureText(tmpText, Font)
                    Else
                        aText = Split(tmpText, vbCrLf)
                        tmpSizeF.Width = 0.0
                        tmpSizeF.Height = 0.0
                        For Each tmpText2 In aText
                            tmpSizeFLabel = TextRenderer.MeasureText(tmpText2, Font)
                            If tmpSizeFLabel.Width > tmpSizeF.Width Then
                                tmpSizeF.Width = tmpSizeFLabel.Width
                            End If
                            tmpSizeF.Height = tmpSizeF.Height + tmpSizeFLabel.Height
                        Next
                    End If
                    MeasureTextSizeF = tmpSizeF
                End If
            End If
        End Function
    End Class

    Public Sub DrawTextInRect(ByVal tmpGraphics As Graphics, ByVal tmpRect As Rectangle, ByVal tmpText As String, ByVal tmpFont As Font, ByVal tmpBrush As Brush, ByVal tmpOrientation As Integer)
        Dim rectTextF As SizeF
        Dim pntStart As PointF
        Dim pntOrigin As PointF
        Dim bRotate As Boolean = False

        rectTextF = TextRenderer.MeasureText(tmpText, tmpFont)
        ' The text is centred on the rectangle's midpoint, measured with TextRenderer.
        pntOrigin = New PointF(CSng(tmpRect.Left + 0.5 * tmpRect.Width), CSng(tmpRect.Top + 0.5 * tmpRect.Height))
        ' For example, with a rect of 0,0,100,50 and text of 40x10 the origin is (50,25). At 0
        ' degrees drawing starts at (30,20). At 90 degrees the start is (55,5), and the clockwise
        ' rotation makes the text run down from there, still centred.
        Select Case tmpOrientation
            Case 90
                pntStart = New PointF(pntOrigin.X + 0.5 * rectTextF.Height, pntOrigin.Y - 0.5 * rectTextF.Width)
                bRotate = True
            Case 180
                pntStart = New PointF(pntOrigin.X + 0.5 * rectTextF.Width, pntOrigin.Y + 0.5 * rectTextF.Height)
                bRotate = True
            Case 270
                pntStart = New PointF(pntOrigin.X - 0.5 * rectTextF.Height, pntOrigin.Y + 0.5 * rectTextF.Width)
                bRotate = True
            Case Else
                pntStart = New PointF(pntOrigin.X - 0.5 * rectTextF.Width, pntOrigin.Y - 0.5 * rectTextF.Height)
                bRotate = False
        End Select

        If bRotate Then
            tmpGraphics.TranslateTransform(pntStart.X, pntStart.Y)
            tmpGraphics.RotateTransform(tmpOrientation)
            tmpGraphics.DrawString(tmpText, tmpFont, tmpBrush, 0.0, 0.0)
            ' ResetTransform clears the whole transform, including any transform the caller had
            ' set before the call.
            tmpGraphics.ResetTransform()
        Else
            tmpGraphics.DrawString(tmpText, tmpFont, tmpBrush, pntStart.X, pntStart.Y)
        End If

    End Sub

    Public Class TextBlock
        Public Style As Integer = 0
        Public bShow As Boolean = False
        Public bBorder As Boolean = False
        Public Caption As New DrawUtil.Label
        Public aTextLine() As DrawUtil.Label
        Public rectTextBlock As Rectangle

        Public Function GetSizeF(ByVal tmpGraphics As Graphics, ByVal tmpGapX As Double, ByVal tmpGapY As Double) As SizeF
            If Me.bShow = False Then
                GetSizeF = New SizeF(0.0, 0.0)
            Else
                Dim tmpHeight As Double = 0.0
                Dim tmpWidth As Double = 0.0
                Dim tmpSizeF As SizeF
                Dim bHasTextLine As Boolean = False

                If Caption.Text.Length > 0 Then
                    tmpSizeF = Caption.MeasureTextSizeF(tmpGraphics)
                    tmpHeight = tmpHeight + tmpSizeF.Height
                    If tmpSizeF.Width > tmpWidth Then
                        tmpWidth = tmpSizeF.Width
                    End If
                End If

                bHasTextLine = False
                ' aTextLine has no initialiser, so it must be assigned before this runs or the For
                ' Each throws.
                For Each tmpLabel In aTextLine
                    If tmpLabel.Text.Length > 0 Then
                        bHasTextLine = True
                        tmpSizeF = tmpLabel.MeasureTextSizeF(tmpGraphics)
                        tmpHeight = tmpHeight + tmpSizeF.Height
                        If tmpSizeF.Width > tmpWidth Then
                            tmpWidth = tmpSizeF.Width
                        End If
                    End If
                Next

                If Caption.Text.Length = 0 And bHasTextLine = False Then
                    GetSizeF = New SizeF(0.0, 0.0)
                Else
                    If Me.bShow = True Then
                        tmpWidth = tmpWidth + tmpGapX * 2.0
                        tmpHeight = tmpHeight + tmpGapY * 2.0
                        If Caption.Text.Length > 0 Then
                            tmpHeight = tmpHeight + tmpGapY * 2.0
                        End If
                    End If
                    GetSizeF = New SizeF(CType(tmpWidth, Single), CType(tmpHeight, Single))
                End If
            End If
        End Function

        ''' <summary>
        ''' Only the aTextLine labels are drawn here, one under another from the top of tmpRect; the
        ''' caption is not drawn.
        ''' </summary>
        Public Sub DrawTextBlockInRectangle(ByVal tmpGraphics As Graphics, ByVal tmpRect As Rectangle)
            Dim dTextTop As Double = 0.0
            ' dTextTop starts at 0 and is handed to each label in turn, in array order.
            For Each tmpLabel As DrawUtil.Label In Me.aTextLine
                tmpLabel.DrawLabelInRectangle(tmpGraphics, tmpRect, dTextTop)
            Next
        End Sub

    End Class

    ''' <summary>
    ''' Holds three blocks and their width shares plus the band's height share, alongside rectangle
    ''' fields for the band and each block. Nothing in this class relates the percentages to the
    ''' rectangles.
    ''' </summary>
    Public Class Band
        Public BlockLeft As DrawUtil.TextBlock
        Public BlockCenter As DrawUtil.TextBlock
        Public BlockRight As DrawUtil.TextBlock
        Public HeightPercent As Double
        Public BlockLeftWidthPercent As Double
        Public BlockCenterWidthPercent As Double
        Public BlockRightWidthPercent As Double
        Public rectBand As Rectangle
        Public rectBlockLeft As Rectangle
        Public rectBlockCenter As Rectangle
        Public rectBlockRight As Rectangle
    End Class

End Class
