' Helpers for drawing bevelled frames and etched lines with GDI+, and for deriving colours from
' existing ones. Draw3DBox takes its four shades from the main skin framework when one is
' returned, and falls back to system control colours otherwise. Draw3DLine always uses system
' colours. Each drawing routine creates its pens per call and disposes them before returning, so
' callers pass only a Graphics and coordinates.
Imports System.Drawing.Text
Imports PCStitchDocDllSFW.PCStitchDoc
Imports System.Math
Imports XtremeSkinFramework

Module PCStitchDrawing

    ''' <summary>
    ''' Selects which bevel Draw3DBox draws: Insert gives a sunken frame with shadows on the top and
    ''' left edges, and Pop gives a raised frame lit from the top and left.
    ''' </summary>
    Enum the3DType
        Insert = 1
        Pop = 2
    End Enum

    Sub Draw3DBox(ByVal gr As Graphics, ByVal theArea As Rectangle, ByVal theType As the3DType)
        Dim SkinFrameWork As AxXtremeSkinFramework.AxSkinFramework = MainSkinFrameWork()
        Dim DarkColor As Color
        Dim MediumColor As Color
        Dim HighLightColor As Color
        Dim LightColor As Color
        ' The skin's 3D shade colours keep the frame consistent with the skinned interface;
        ' without a skin framework the matching system KnownColors are used.
        If Not SkinFrameWork Is Nothing Then
            DarkColor = SkinFrameWork.GetColor(XTPColorManagerColor.XPCOLOR_3DDKSHADOW)
            MediumColor = SkinFrameWork.GetColor(XTPColorManagerColor.XPCOLOR_3DSHADOW)
            HighLightColor = SkinFrameWork.GetColor(XTPColorManagerColor.XPCOLOR_3DHIGHLIGHT)
            LightColor = SkinFrameWork.GetColor(XTPColorManagerColor.XPCOLOR_3DLIGHT)
        Else
            DarkColor = Color.FromKnownColor(KnownColor.ControlDarkDark)
            MediumColor = Color.FromKnownColor(KnownColor.ControlDark)
            HighLightColor = Color.FromKnownColor(KnownColor.ControlLightLight)
            LightColor = Color.FromKnownColor(KnownColor.ControlLight)
        End If
        Dim DarkPen As New Pen(DarkColor)
        Dim MediumPen As New Pen(MediumColor)
        Dim HighLightPen As New Pen(HighLightColor)
        Dim LightPen As New Pen(LightColor)
        ' Lines at theArea.Right and theArea.Bottom fall on X + Width and Y + Height, so the outer
        ' frame spans Width + 1 by Height + 1 pixels. Insert adds an inner ring one pixel in for a
        ' two-tone edge, and any other theType value draws nothing.
        Select Case theType
            Case the3DType.Insert
                'Draw dark
                gr.DrawLine(MediumPen, theArea.Left, theArea.Top, theArea.Right, theArea.Top)
                gr.DrawLine(MediumPen, theArea.Left, theArea.Top, theArea.Left, theArea.Bottom)
                'Draw lighter
                gr.DrawLine(DarkPen, theArea.Left + 1, theArea.Top + 1, theArea.Right, theArea.Top + 1)
                gr.DrawLine(DarkPen, theArea.Left + 1, theArea.Top + 1, theArea.Left + 1, theArea.Bottom)
                gr.DrawLine(LightPen, theArea.Left + 1, theArea.Bottom - 1, theArea.Right - 1, theArea.Bottom - 1)
                gr.DrawLine(LightPen, theArea.Right - 1, theArea.Top + 1, theArea.Right - 1, theArea.Bottom - 1)
                gr.DrawLine(HighLightPen, theArea.Left, theArea.Bottom, theArea.Right, theArea.Bottom)
                gr.DrawLine(HighLightPen, theArea.Right, theArea.Top, theArea.Right, theArea.Bottom)
            Case the3DType.Pop
                'Draw lighter
                gr.DrawLine(DarkPen, theArea.Left + 1, theArea.Bottom - 1, theArea.Right - 1, theArea.Bottom - 1)
                gr.DrawLine(DarkPen, theArea.Right - 1, theArea.Top, theArea.Right - 1, theArea.Bottom - 1)
                gr.DrawLine(MediumPen, theArea.Left, theArea.Bottom, theArea.Right, theArea.Bottom)
                gr.DrawLine(MediumPen, theArea.Right, theArea.Top, theArea.Right, theArea.Bottom)
                'Draw Dark
                gr.DrawLine(HighLightPen, theArea.Left, theArea.Top, theArea.Right - 1, theArea.Top)
                gr.DrawLine(HighLightPen, theArea.Left, theArea.Top, theArea.Left, theArea.Bottom - 1)
        End Select
        DarkPen.Dispose()
        MediumPen.Dispose()
        HighLightPen.Dispose()
        LightPen.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a medium-shade line between the points, then a dark line one pixel right and down that
    ''' runs horizontally at point1.Y + 1 to point2.X, which gives an etched look to horizontal
    ''' separators.
    ''' </summary>
    Sub Draw3DLine(ByVal gr As Graphics, ByVal point1 As Point, ByVal point2 As Point)
        Dim MediumPen As Pen = New Pen(Color.FromKnownColor(KnownColor.ControlDark))
        Dim DarkPen As Pen = New Pen(Color.FromKnownColor(KnownColor.ControlDarkDark))
        Dim LightPen As Pen = New Pen(Color.FromKnownColor(KnownColor.ControlLightLight))
        'draw lighter
        gr.DrawLine(MediumPen, point1.X, point1.Y, point2.X, point2.Y)
        'Draw dark
        gr.DrawLine(DarkPen, point1.X + 1, point1.Y + 1, point2.X, point1.Y + 1)
        MediumPen.Dispose()
        DarkPen.Dispose()
        LightPen.Dispose()
    End Sub

    Function ColorToGrayScale(ByVal theColor As Color) As Color
        ' Weighted sum of the channels with weights adding to 1, so the result stays within 0 to
        ' 255; pure red (255, 0, 0) gives 76.5, which CInt rounds to 76. The source alpha is
        ' dropped and the result is opaque.
        Dim theLuminance As Integer = CInt((0.3 * theColor.R + 0.5 * theColor.G + 0.2 * theColor.B))
        Return Color.FromArgb(255, theLuminance, theLuminance, theLuminance)
    End Function

    ''' <summary>
    ''' Keeps the RGB channels and replaces only alpha. Amount at or below 0 is fully transparent,
    ''' 100 or more is fully opaque, and values between map to 2 * Amount, so 50 gives 100 and 99
    ''' gives 198 before the step to 255.
    ''' </summary>
    Function ColorToNonHighlight(ByVal theColor As Color, ByVal Amount As Integer) As Color
        Dim theAlpha As Integer
        If Amount <= 0 Then
            theAlpha = 0
        ElseIf Amount >= 100 Then
            theAlpha = 255
        Else
            theAlpha = 2 * Amount
            If theAlpha > 255 Then
                theAlpha = 255
            End If
        End If
        Return Color.FromArgb(theAlpha, CInt(theColor.R), CInt(theColor.G), CInt(theColor.B))
    End Function

End Module
