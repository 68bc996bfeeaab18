// Declarations of LTRASTERPROCLib that this interop folder uses but does not hold (types only; the
// enums' members are named nowhere, so they stay empty).
namespace LTRASTERPROCLib
{
    /// <summary>
    /// ILEADMarkInfo declares no members, and LEADMarkInfo adds none to it. A reference of either
    /// type can be stored, passed, compared or cast, but no call can be made through it.
    /// </summary>
    public interface ILEADMarkInfo { }
    public interface LEADMarkInfo : ILEADMarkInfo { }
    public interface ILEADOverlayAttributes { }
    public interface LEADOverlayAttributes : ILEADOverlayAttributes { }
    /// <summary>
    /// LEADRasterProcess adds nothing to ILEADRasterProcess, so code typed as LEADRasterProcess
    /// sees exactly that interface's members. _LEADRasterProcessEvents_Event below declares no
    /// events, so nothing can subscribe through it.
    /// </summary>
    public interface LEADRasterProcess : ILEADRasterProcess { }
    public interface _LEADRasterProcessEvents_Event { }

    /// <summary>
    /// None of these enums names a member, and their underlying type is int. A value of one holds
    /// whatever integer was cast to it and default gives 0. ToString prints the bare number, so
    /// (RotateConstants)2 prints "2". Comparing such values compares their numbers.
    /// </summary>
    public enum AddBitmapsConstants { }
    public enum AddBorderEffectStyleConstants { }
    public enum AddBorderGradientStyleConstants { }
    public enum AddBorderLocationConstants { }
    public enum AddBorderShadowDirectionConstants { }
    public enum AddBorderStyleConstants { }
    public enum AddFrameLocationConstants { }
    public enum AddFrameQualityConstants { }
    public enum AddShadowConstants { }
    public enum AntiAliasConstants { }
    public enum BinaryFilterConstants { }
    public enum BorderRemoveConstants { }
    public enum BorderRemoveFlags { }
    public enum ChannelConstants { }
    public enum CloudsEffectConstants { }
    public enum ColorResDitherConstants { }
    public enum ColorResPaletteConstants { }
    public enum ColorSeparationConstants { }
    public enum ColorSpaceConstants { }
    public enum ColorSpaceThresholdConstants { }
    public enum CombineConstants { }
    public enum ContourFilterOptions { }
    public enum ConvertSignedToUnsignedConstants { }
    public enum ConvertUnsignedToSignedConstants { }
    public enum CylindricalBitmapConstants { }
    public enum DotRemoveFlags { }
    public enum EdgeDetectEffectConstants { }
    public enum EdgeDetectorConstants { }
    public enum EmbossConstants { }
    public enum FadedMaskConstants { }
    public enum GammaCorrectConstants { }
    public enum GetLookupTableFlags { }
    public enum HalfTonePatterenConstants { }
    public enum HolePunchRemoveConstants { }
    public enum HolePunchRemoveFlags { }
    public enum LineRemoveConstants { }
    public enum ManipulationConstants { }
    /// <summary>
    /// MarkTypeConstants is as empty as the rest, so any int passes as a mark type and nothing
    /// limits it to a range.
    /// </summary>
    public enum MarkTypeConstants { }
    public enum MaskConvolutionConstants { }
    public enum ModalityLUTConstants { }
    public enum MultitoneDistTypeConstants { }
    public enum MultitoneTypeConstants { }
    public enum OffsetConstants { }
    public enum PerspectiveConstants { }
    public enum PicturizeConstants { }
    public enum ReplaceColorsConstants { }
    public enum ResizeConstants { }
    public enum RotateConstants { }
    public enum SegmentConstants { }
    public enum ShadowDirectionConstants { }
    public enum ShrinkConstants { }
    public enum SmoothFlags { }
    public enum SpatialFilterConstants { }
    public enum SwapColorsConstants { }
    public enum UnderlayConstants { }
    public enum VOILUTConstants { }
}
