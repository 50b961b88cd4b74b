// Stand-in for Telerik UI for WinForms (not served): the Rad controls and members this program calls, built on WinForms controls.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace Telerik.WinControls
{
    /// <summary>
    /// Rebuilds the Telerik controls this program uses on plain WinForms controls: each Rad control
    /// subclasses its WinForms counterpart and maps Telerik's members onto it, while ThemeName,
    /// RootElement settings and BeginInit/EndInit are stored or accepted without changing how
    /// anything looks, unlike Telerik, which applies them. RadMessageBox shows a standard
    /// MessageBox unless Responder answers instead.
    /// </summary>
    public enum RadDropDownStyle { DropDown, DropDownList }
    public enum RadMessageIcon { None, Info, Question, Exclamation, Error }
    public static class ThemeResolutionService { public static string ApplicationThemeName { get; set; } }
    public class RootRadElement { public bool ApplyShapeToControl { get; set; } public bool StretchVertically { get; set; } }
    public static class RadMessageBox
    {
        /// <summary>
        /// Stored but never read when a box is shown, so it has no effect on the taskbar as it does
        /// in Telerik.
        /// </summary>
        public static bool ShowInTaskbar { get; set; }
        /// test hook: when set, called instead of showing a modal box
        public static Func<string, string, MessageBoxButtons, RadMessageIcon, DialogResult> Responder { get; set; }
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons) => Show(text, caption, buttons, RadMessageIcon.None);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, RadMessageIcon icon)
        {
            if (Responder != null) return Responder(text, caption, buttons, icon);
            var mi = icon == RadMessageIcon.Info ? MessageBoxIcon.Information : icon == RadMessageIcon.Question ? MessageBoxIcon.Question
                   : icon == RadMessageIcon.Exclamation ? MessageBoxIcon.Exclamation : icon == RadMessageIcon.Error ? MessageBoxIcon.Error : MessageBoxIcon.None;
            return MessageBox.Show(text, caption, buttons, mi);
        }
    }
}
namespace Telerik.WinControls.Enumerations { public enum ToggleState { Off, On, Indeterminate } }
namespace Telerik.WinControls.Themes { public class Office2010BlueTheme { public string ThemeName => "Office2010Blue"; } }
namespace Telerik.WinControls.Data
{
    public interface IDataItem { object DataBoundItem { get; set; } int FieldCount { get; } object this[int index] { get; set; } object this[string name] { get; set; } int IndexOf(string name); }
}
namespace Telerik.WinControls.UI.Data
{
    public class PositionChangedEventArgs : EventArgs { public PositionChangedEventArgs(int position) { Position = position; } public int Position { get; } }
    public delegate void PositionChangedEventHandler(object sender, PositionChangedEventArgs e);
}
namespace Telerik.WinControls.UI
{
    using Telerik.WinControls.Enumerations;
    using Telerik.WinControls.UI.Data;

    public class RadForm : Form, ISupportInitialize
    {
        public RootRadElement RootElement { get; } = new RootRadElement();
        public string ThemeName { get; set; }
        public void BeginInit() { } public void EndInit() { }
        // Mono leaves the other windows disabled when a modal form is disposed without being closed
        // (the forms call Me.Dispose() from their buttons); closing it first ends the dialog as .NET does.
        // Its dialog loop also never returns when a message box follows the disposal (AccountingCreditNote),
        // so the modal form is only closed then, and disposed once ShowDialog has returned.
        private bool cerrandoModal;
        protected override void Dispose(bool disposing)
        {
            if (disposing && Modal && !cerrandoModal) { cerrandoModal = true; Close(); return; }
            base.Dispose(disposing);
        }
        public new DialogResult ShowDialog() => AfterDialog(base.ShowDialog());
        public new DialogResult ShowDialog(IWin32Window owner) => AfterDialog(base.ShowDialog(owner));
        private DialogResult AfterDialog(DialogResult result) { if (cerrandoModal) Dispose(); return result; }
    }
    public class RadLabel : Label, ISupportInitialize
    {
        public RadLabel() { AutoSize = true; }
        public void BeginInit() { } public void EndInit() { }
    }
    public class RadTextBox : TextBox, ISupportInitialize
    {
        public RootRadElement RootElement { get; } = new RootRadElement();
        public void BeginInit() { } public void EndInit() { }
    }
    public class RadButton : Button, ISupportInitialize
    {
        public ContentAlignment TextAlignment { get => TextAlign; set => TextAlign = value; }
        public ContentAlignment ImageAlignment { get => ImageAlign; set => ImageAlign = value; }
        public void BeginInit() { } public void EndInit() { }
    }
    public class RadCheckBox : CheckBox, ISupportInitialize
    {
        public ToggleState ToggleState { get => (ToggleState)(int)CheckState; set => CheckState = (CheckState)(int)value; }
        public bool IsChecked { get => Checked; set => Checked = value; }
        // Mono's CheckBox raises CheckStateChanged only on clicks, not when Checked is set in code; raise it once per change here.
        public new event EventHandler CheckStateChanged;
        protected override void OnCheckedChanged(EventArgs e) { base.OnCheckedChanged(e); CheckStateChanged?.Invoke(this, e); }
        public void BeginInit() { } public void EndInit() { }
    }
    public class RadRadioButton : RadioButton, ISupportInitialize
    {
        public event EventHandler CheckStateChanged;
        public CheckState CheckState { get => Checked ? CheckState.Checked : CheckState.Unchecked; set => Checked = value != CheckState.Unchecked; }
        public ToggleState ToggleState { get => Checked ? ToggleState.On : ToggleState.Off; set => Checked = value == ToggleState.On; }
        public bool IsChecked { get => Checked; set => Checked = value; }
        protected override void OnCheckedChanged(EventArgs e) { base.OnCheckedChanged(e); CheckStateChanged?.Invoke(this, e); }
        public void BeginInit() { } public void EndInit() { }
    }
    public class RadListDataItem : Telerik.WinControls.Data.IDataItem
    {
        public RadListDataItem() { } public RadListDataItem(string text) { Text = text; } public RadListDataItem(string text, object value) { Text = text; Value = value; }
        public string Text { get; set; }
        public object Value { get; set; }
        public object DataBoundItem { get; set; }
        public int FieldCount => DataBoundItem is DataRowView r ? r.Row.Table.Columns.Count : 0;
        public object this[int index] { get => ((DataRowView)DataBoundItem)[index]; set => ((DataRowView)DataBoundItem)[index] = value; }
        public object this[string name]
        {
            get => DataBoundItem is DataRowView r ? r[name] : TypeDescriptor.GetProperties(DataBoundItem)[name]?.GetValue(DataBoundItem);
            set { if (DataBoundItem is DataRowView r) r[name] = value; else TypeDescriptor.GetProperties(DataBoundItem)[name]?.SetValue(DataBoundItem, value); }
        }
        public int IndexOf(string name) => DataBoundItem is DataRowView r ? r.Row.Table.Columns.IndexOf(name) : -1;
        public override string ToString() => Text ?? base.ToString();
    }
    public class RadDropDownList : ComboBox, ISupportInitialize
    {
        public RadDropDownList() { base.DropDownStyle = ComboBoxStyle.DropDownList; }
        public bool DropDownAnimationEnabled { get; set; }
        public new RadDropDownStyle DropDownStyle
        {
            get => base.DropDownStyle == ComboBoxStyle.DropDownList ? RadDropDownStyle.DropDownList : RadDropDownStyle.DropDown;
            set => base.DropDownStyle = value == RadDropDownStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown;
        }
        public new event PositionChangedEventHandler SelectedIndexChanged;
        protected override void OnSelectedIndexChanged(EventArgs e) { base.OnSelectedIndexChanged(e); SelectedIndexChanged?.Invoke(this, new PositionChangedEventArgs(SelectedIndex)); }
        public void BeginInit() { } public void EndInit() { }
    }
    public class RadListControl : ListBox, ISupportInitialize
    {
        public new IList<RadListDataItem> SelectedItems
        {
            get
            {
                var list = new List<RadListDataItem>();
                foreach (object o in base.SelectedItems)
                    list.Add(o as RadListDataItem ?? new RadListDataItem(GetItemText(o), FilterItemOnProperty(o, ValueMember)) { DataBoundItem = o });
                return new ReadOnlyCollection<RadListDataItem>(list);
            }
        }
        public void BeginInit() { } public void EndInit() { }
    }
}
namespace Telerik.Charting { public static class Placeholder { } }
namespace Telerik.WinControls.Styles { public static class Placeholder { } }
