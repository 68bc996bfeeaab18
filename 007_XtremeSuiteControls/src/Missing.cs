// Declarations of XtremeSuiteControls that this interop folder uses but does not hold (types only;
// the enums' members are named nowhere, so they stay empty).
namespace XtremeSuiteControls
{
    /// <summary>
    /// Each control has three empty interfaces: a _D-prefixed one, the plain name deriving from it,
    /// and an _Events_Event one. Code can hold and pass these but can call nothing on them.
    /// </summary>
    public interface _DColorPicker { }
    public interface ColorPicker : _DColorPicker { }
    public interface _DColorPickerEvents_Event { }
    public interface _DComboBox { }
    public interface ComboBox : _DComboBox { }
    public interface _DComboBoxEvents_Event { }
    public interface _DCommonDialog { }
    public interface CommonDialog : _DCommonDialog { }
    public interface _DCommonDialogEvents_Event { }
    public interface _DDateTimePicker { }
    public interface DateTimePicker : _DDateTimePicker { }
    public interface _DDateTimePickerEvents_Event { }
    public interface _DFlatEdit { }
    public interface FlatEdit : _DFlatEdit { }
    public interface _DFlatEditEvents_Event { }
    public interface _DGroupBox { }
    public interface GroupBox : _DGroupBox { }
    public interface _DGroupBoxEvents_Event { }
    public interface _DHexEdit { }
    public interface HexEdit : _DHexEdit { }
    public interface _DHexEditEvents_Event { }
    /// <summary>
    /// These enums have no members, so a cast integer is kept as is and default gives 0.
    /// </summary>
    public enum XTPImageState { }
    public enum XTPPopupItemIcon { }
    public enum XTPColorManagerColor { }
    public enum XTPCurrentSystemTheme { }
    public interface PropExchange { }
    public interface ImageManagerIcons { }
    public interface ImageManagerIcon { }
}
namespace XtremeSuiteControls
{
    /// <summary>
    /// PopupControlItem adds nothing to IPopupControlItem. ItemClick below passes items of this
    /// type.
    /// </summary>
    public interface PopupControlItem : IPopupControlItem { }

    /// <summary>
    /// This callback interface has two methods: ItemClick takes one item and StateChanged takes
    /// nothing.
    /// </summary>
    public interface _DPopupControlEvents
    {
        void StateChanged();
        void ItemClick(PopupControlItem item);
    }
}
