// Declarations of the outside LEAD raster-view library (LTRASTERVIEWLib) as the 006 wrapper uses
// it: the view's COM interface, its event interface and the types its members name. It is a
// separate project from stubs/LeadTools because ILEADRasterView.Raster is LTRASTERLib.LEADRaster
// (005), and 005 itself needs stubs/LeadTools. The enums' members are named nowhere, so they stay empty.
namespace LTRASTERVIEWLib
{
    /// <summary>
    /// Unlike the interop interface built from the LEAD type library, this one has no ComImport or
    /// Guid attribute, as stdole.IPictureDisp in stubs/LeadTools has, and no DispId on its members.
    /// Its members give only the names and types that code compiles against.
    /// </summary>
    public interface ILEADRasterView
    {
        bool AutoSize { get; set; }
        uint BackColor { get; set; }
        int BorderStyle { get; set; }
        bool Enabled { get; set; }
        int Window { get; }
        int Appearance { get; set; }
        int MousePointer { get; set; }
        stdole.IPictureDisp MouseIcon { get; set; }
        LTRASTERLib.LEADRaster Raster { get; }
        bool BackErase { get; set; }
        bool Transparent { get; set; }
        bool EnableMethodErrors { get; set; }
        LTRASTERLib.RasterScaleModeConstants ScaleMode { get; set; }
        float ScaleTop { get; set; }
        float ScaleLeft { get; set; }
        float ScaleHeight { get; set; }
        float ScaleWidth { get; set; }
        bool AutoRepaint { get; set; }
        bool AutoScroll { get; set; }
        bool AutoSetRects { get; set; }
        float DstLeft { get; set; }
        float DstTop { get; set; }
        float DstWidth { get; set; }
        float DstHeight { get; set; }
        float DstClipLeft { get; set; }
        float DstClipTop { get; set; }
        float DstClipWidth { get; set; }
        float DstClipHeight { get; set; }
        float SrcLeft { get; set; }
        float SrcTop { get; set; }
        float SrcWidth { get; set; }
        float SrcHeight { get; set; }
        float SrcClipLeft { get; set; }
        float SrcClipTop { get; set; }
        float SrcClipWidth { get; set; }
        float SrcClipHeight { get; set; }
        bool ForePalette { get; set; }
        bool EnablePaint { get; set; }
        int PaintROP3 { get; set; }
        PaintDitherConstants PaintDither { get; set; }
        BitonalScalingConstants BitonalScaling { get; set; }
        PaintPaletteConstants PaintPalette { get; set; }
        PaintSizeModeConstants PaintSizeMode { get; set; }
        float PaintZoomFactor { get; set; }
        bool PaintSizeUseDPI { get; set; }
        bool PaintRgnOnly { get; set; }
        short PaintContrast { get; set; }
        short PaintGamma { get; set; }
        short PaintIntensity { get; set; }
        PaintScalingConstants PaintScaling { get; set; }
        float FrameThickness { get; set; }
        uint FrameColor { get; set; }
        EfxFrameInnerStyleConstants FrameInnerStyle { get; set; }
        float FrameInnerThickness { get; set; }
        uint FrameInnerHiliteColor { get; set; }
        uint FrameInnerShadowColor { get; set; }
        EfxFrameOuterStyleConstants FrameOuterStyle { get; set; }
        float FrameOuterThickness { get; set; }
        uint FrameOuterHiliteColor { get; set; }
        uint FrameOuterShadowColor { get; set; }
        bool AutoPan { get; set; }
        bool EnableZoomInRect { get; set; }
        RgnFrameTypeConstants RgnFrameType { get; set; }
        uint RgnFrameColor { get; set; }
        RgnMarkingModeConstants RgnMarkingMode { get; set; }
        bool AutoRubberBand { get; set; }
        bool RubberBandVisible { get; set; }
        float RubberBandLeft { get; set; }
        float RubberBandTop { get; set; }
        float RubberBandWidth { get; set; }
        float RubberBandHeight { get; set; }
        float PanWinX { get; set; }
        float PanWinY { get; set; }
        float PanWinWidth { get; set; }
        float PanWinHeight { get; set; }
        uint PanWinRectColor { get; set; }
        string PanWinTitle { get; set; }
        bool PanWinSysMenu { get; set; }
        PaintPaletteConstants PanWinPaintPalette { get; set; }
        BitonalScalingConstants PanWinBitonalScaling { get; set; }
        PaintDitherConstants PanWinPaintDither { get; set; }
        PaintScalingConstants PanWinPaintScaling { get; set; }
        stdole.IPictureDisp PanWinIcon { get; set; }
        stdole.IPictureDisp PanWinCursor { get; set; }
        short PanWinPointer { get; set; }
        short MagGlassMaskCount { get; set; }
        float PrinterScaleWidth { get; }
        float PrinterScaleHeight { get; }
        EfxPaintEffectConstants PaintEffect { get; set; }
        TransitionStyleConstants TransitionStyle { get; set; }
        EfxPaintEffectConstants TransitionEffect { get; set; }
        GradientStyleConstants GradientStyle { get; set; }
        uint GradientStartColor { get; set; }
        uint GradientEndColor { get; set; }
        short GradientSteps { get; set; }
        PatternStyleConstants PatternStyle { get; set; }
        uint PatternForeColor { get; set; }
        uint PatternBackColor { get; set; }
        short PaintEffectPass { get; set; }
        short PaintEffectMaxPasses { get; set; }
        short EffectGrain { get; set; }
        short EffectDelay { get; set; }
        short WandSize { get; set; }
        uint WandColor { get; set; }
        short PaintNotificationDelay { get; set; }
        bool EnableProgressStatus { get; set; }
        int Floater { get; set; }
        bool FloaterVisible { get; set; }
        float FloaterDstLeft { get; set; }
        float FloaterDstTop { get; set; }
        float FloaterDstWidth { get; set; }
        float FloaterDstHeight { get; set; }
        float FloaterDstClipLeft { get; set; }
        float FloaterDstClipTop { get; set; }
        float FloaterDstClipWidth { get; set; }
        float FloaterDstClipHeight { get; set; }
        float FloaterWidth { get; }
        float FloaterHeight { get; }
        int AnimationBitmap { get; set; }
        float AnimationWidth { get; set; }
        float AnimationHeight { get; set; }
        uint AnimationBackColor { get; set; }
        short AnimationBitsPerPixel { get; set; }
        bool AnimationEnable { get; set; }
        bool AutoAnimate { get; set; }
        bool AnimationLoop { get; set; }
        AutoAnimationLoopConstants AutoAnimationLoop { get; set; }
        bool OleDropAllowed { get; set; }
        bool PaintWhileLoad { get; set; }
        short MagGlassFlags { get; set; }
        bool EnableMagGlassEvent { get; set; }
        float ConvertX { get; }
        float ConvertY { get; }
        short TransitionDelay { get; set; }
        short PaintTransitionPass { get; set; }
        short PaintTransitionMaxPasses { get; set; }
        bool OleDropAutoLoad { get; set; }
        bool EnableKeyboard { get; set; }
        bool EnableScroll { get; set; }
        bool HasMagGlass { get; }
        LEADScrollInfo HScrollInfo { get; }
        LEADScrollInfo VScrollInfo { get; }
        bool CenterImage { get; set; }
        short MagGlassPaintContrast { get; set; }
        short MagGlassPaintGamma { get; set; }
        short MagGlassPaintIntensity { get; set; }
        object RasterDisp { get; }
        object RasterUnk { get; }
        bool EnableFireMouse2Event { get; set; }
        bool AnimationPause { get; set; }
        short AnimationFrameIndex { get; set; }
        short DoubleBuffer { get; set; }
        short AnnFixedInClient { get; set; }
        bool EnableOLEDragMethod { get; set; }
        stdole.IPictureDisp OLEDragCursor { get; set; }
        bool EnableUseDefaultCursor { get; set; }
        short EffectSpeed { get; set; }
        short EffectCycles { get; set; }
        bool EnableFastRender { get; set; }
        bool EnableMagGlassDraw { get; set; }
        object RasterDocument { get; set; }
        bool EnableOCRDrawing { get; set; }
        short SelectedZoneIndex { get; set; }
        bool EnableMouseWheel { get; set; }
        bool RenderCenter { get; set; }
        bool HasZoomView { get; }
        int ZoomViewsCount { get; }
        bool EnableHiliteZoomView { get; set; }
        object RasterIO { get; set; }
        bool EnablePaintCMYKArray { get; set; }
        object ControlDispatch { get; }
        short CreateZoomView(LEADRasterZoomView pZoomView);
        short GetZoomView(LEADRasterZoomView pZoomView);
        short UpdateZoomView(LEADRasterZoomView pZoomView);
        short DestroyZoomView(int lIndex);
        short UpdateMagGlass2(object vColorBuffer, object vMaskPlane, int nMaskPlaneStart, int nMaskPlaneEnd, bool bUpdateBitmap);
        short ClientToBitmap(float x, float y);
        short BitmapToClient(float x, float y);
        void PrintNewPage(int hDC);
        short UpdateMagGlass(LTRASTERVARIANTLib.LEADRasterVariant pvColorBuffer, LTRASTERVARIANTLib.LEADRasterVariant pvMaskPlane, int nMaskPlaneStart, int nMaskPlaneEnd, bool bUpdateBitmap);
        int GetRasterViewParam(int dispid, ref int rasterViewParam);
        short UpdateMagGlassFromHandle(int hBitmap, bool bUpdateBitmap);
        short ShowMagGlass(bool bShowMagGlass);
        short SetMagGlassPos(float fXPos, float fYPos);
        int GetClientDC();
        short ReleaseClientDC();
        int GetPalette(int hDC);
        short RepaintRect(float fLeft, float fTop, float fWidth, float fHeight, bool bErase);
        short ZoomToRect(float fLeft, float fTop, float fWidth, float fHeight);
        short ZoomIn();
        int BitmapLoadCallback(int pFileInfo, int pBitmap, int pBuffer, int uFlags, int nRow, int nRows);
        int PicturizeCallBack(int pBitmap, int x, int y);
        short UpdateMagGlassShape(MagGlassShapeFlags magGlassShape, int hMagGlassRgn);
        short SetDstRect(float fLeft, float fTop, float fWidth, float fHeight);
        short SetDstClipRect(float fLeft, float fTop, float fWidth, float fHeight);
        short SetSrcRect(float fLeft, float fTop, float fWidth, float fHeight);
        short SetSrcClipRect(float fLeft, float fTop, float fWidth, float fHeight);
        short SetRubberBandRect(float fLeft, float fTop, float fWidth, float fHeight);
        short SetFloaterDstRect(float fLeft, float fTop, float fWidth, float fHeight);
        short SetFloaterDstClipRect(float fLeft, float fTop, float fWidth, float fHeight);
        bool IsPtInFloater(float fx, float fy);
        int GetFloaterHandle();
        uint get_AnimationPalette(short iIndex);
        void set_AnimationPalette(short iIndex, uint pVal);
        short ShowPanWin(bool bShow);
        uint get_MagGlassMask(short iIndex);
        void set_MagGlassMask(short iIndex, uint pVal);
        short StartMagGlass(float fWidth, float fHeight, short nZoom, uint clrPen, uint clrBack, bool bEllipse, float fBorderSize, bool b3D, CrosshairConstants crosshair, bool bIgnoreRgn, bool bCenter);
        short StopMagGlass();
        short Render(int hDC, float fLeft, float fTop, float fWidth, float fHeight);
        int PrintStart();
        void PrintEnd(int hDC);
        short WindowLevel();
        short ForceRepaint();
        void AboutBox();
    }

    public interface _LEADRasterViewEvents { }
    public interface LEADRasterZoomView { }
    public interface LEADScrollInfo { }

    public enum AutoAnimationLoopConstants { }
    public enum BitonalScalingConstants { }
    public enum CrosshairConstants { }
    public enum EfxFrameInnerStyleConstants { }
    public enum EfxFrameOuterStyleConstants { }
    public enum EfxPaintEffectConstants { }
    public enum GradientStyleConstants { }
    public enum MagGlassShapeFlags { }
    public enum PaintDitherConstants { }
    public enum PaintPaletteConstants { }
    public enum PaintScalingConstants { }
    public enum PaintSizeModeConstants { }
    public enum PatternStyleConstants { }
    public enum RgnFrameTypeConstants { }
    public enum RgnMarkingModeConstants { }
    public enum TransitionStyleConstants { }
}
